Imports System.Diagnostics

Public Class EmailTest

    Private ReadOnly impostazioni As String = Path.Combine(Application.StartupPath, "Impostazioniemail.txt")

    ''' <summary>
    ''' Saves the e-mail settings in Form40, reads them back there, then sends three employees'
    ''' timecards in a row from the timecard window through Form41: the first to an SMTP server not
    ''' yet started, the next two to a local one, which receives both with their attachment at
    ''' their own addresses, and the sent list records them.
    ''' </summary>
    <Fact>
    Public Sub SalvaImpostazioniEInviaIlCartellino()
        Using amb As New Ambiente()
            Dim porta = PortaLibera()
            Dim smtp As Process = Nothing
            Try
                Using impostazioniMail As New RiPre.Form40()
                    impostazioniMail.Show()
                    impostazioniMail.TextBox1.Text = "Rossi Srl"
                    impostazioniMail.TextBox2.Text = "ufficio@rossi.example"
                    impostazioniMail.TextBox3.Text = "127.0.0.1"
                    impostazioniMail.TextBox6.Text = porta.ToString
                    impostazioniMail.Button1.PerformClick()
                End Using
                Assert.DoesNotContain("127.0.0.1", File.ReadAllText(impostazioni))
                Using riletta As New RiPre.Form40()
                    riletta.Show()
                    Assert.Equal("127.0.0.1", riletta.TextBox3.Text)
                    Assert.Equal(porta.ToString, riletta.TextBox6.Text)
                    Assert.False(riletta.CheckBox2.Checked)
                End Using

                ' Three employees' timecards of one month, sent in a row from the timecard window, each
                ' writing the same HTML file again: the first with the SMTP server not yet started, which
                ' fails and leaves the e-mail window open; the next two go to their own addresses.
                Dim cartellino = CartellinoTest.Apri(amb)
                For Each dipendente In {"3;Neri;Carla", "1;Bianchi;Anna", "2;Verdi;Luca"}
                    Dim campi = dipendente.Split(";"c)
                    cartellino.TextBox17.Text = campi(0)
                    cartellino.TextBox13.Text = campi(1)
                    cartellino.TextBox12.Text = campi(2)
                    cartellino.TextBox28.Text = campi(2).ToLower & "@rossi.example"
                    cartellino.Button2.PerformClick()
                    cartellino.Button6.PerformClick()
                    Dim invio = RiPre.My.MyProject.Forms.Form41
                    Dim risposte = amb.Messaggi.Count
                    invio.Button1.PerformClick()
                    Dim limite = Date.Now.AddSeconds(20)
                    While amb.Messaggi.Count = risposte AndAlso Date.Now < limite
                        Application.DoEvents()
                        Threading.Thread.Sleep(20)
                    End While
                    If smtp Is Nothing Then
                        Assert.StartsWith("Invio mail non riuscito:", amb.Messaggi.Last)
                        Assert.True(invio.Visible)
                        smtp = Process.Start(New ProcessStartInfo("python3", "-u -m smtpd -n -c DebuggingServer 127.0.0.1:" & porta) With {.UseShellExecute = False, .RedirectStandardOutput = True})
                        AttendiPorta(porta)
                    End If
                Next
                Assert.Equal(2, amb.Messaggi.Where(Function(m) m = "email inviata correttamente").Count)
                Dim inviate = amb.Righe("SELECT Nominativo, email, Mese, Anno FROM MailInviate")
                Assert.Equal({"Bianchi Anna", "anna@rossi.example", "3", "2024"}, inviate(0).ItemArray.Select(Function(v) v.ToString).ToArray)
                Assert.Equal("Verdi Luca", inviate(1)(0).ToString)
                smtp.Kill()
                Dim ricevuto = smtp.StandardOutput.ReadToEnd()
                Assert.Equal(2, System.Text.RegularExpressions.Regex.Matches(ricevuto, "Subject: Cartellino 03-2024").Count)
                Assert.Equal(2, System.Text.RegularExpressions.Regex.Matches(ricevuto, "filename=""Cartellino 03-2024.html""").Count)
                Assert.Contains("To: luca@rossi.example", ricevuto)
                Assert.DoesNotContain("carla@rossi.example", ricevuto)
            Finally
                If smtp IsNot Nothing AndAlso Not smtp.HasExited Then smtp.Kill()
                File.Delete(impostazioni)
                File.Delete(Path.Combine(Application.StartupPath, "Cartellino 03-2024.html"))
                CartellinoTest.Chiudi()
            End Try
        End Using
    End Sub

End Class
