Imports System.Diagnostics

Public Class EmailTest

    Private ReadOnly impostazioni As String = Path.Combine(Application.StartupPath, "Impostazioniemail.txt")

    ''' <summary>
    ''' Saves the e-mail settings in Form40, reads them back there, then sends an employee's
    ''' timecard through Form41 to a local SMTP server, which receives it with its attachment, and
    ''' the sent list records it.
    ''' </summary>
    <Fact>
    Public Sub SalvaImpostazioniEInviaIlCartellino()
        Using amb As New Ambiente()
            Dim porta = PortaLibera()
            Dim smtp = Process.Start(New ProcessStartInfo("python3", "-u -m smtpd -n -c DebuggingServer 127.0.0.1:" & porta) With {.UseShellExecute = False, .RedirectStandardOutput = True})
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

                Dim cartellino = RiPre.My.MyProject.Forms.Form10
                cartellino.ComboBox4.Text = "03"
                cartellino.ComboBox5.Text = "2024"
                cartellino.TextBox13.Text = "Bianchi"
                cartellino.TextBox12.Text = "Anna"
                cartellino.TextBox28.Text = "anna@bianchi.example"
                Dim allegato = Path.Combine(amb.Cartella, "Cartellino.html")
                File.WriteAllText(allegato, "<p>marzo</p>")
                Dim invio = RiPre.My.MyProject.Forms.Form41
                invio.TextBox4.Text = allegato
                invio.Show()
                AttendiPorta(porta)
                invio.Button1.PerformClick()
                Dim limite = Date.Now.AddSeconds(20)
                While invio.Visible AndAlso Date.Now < limite
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                End While
                Assert.Contains("email inviata correttamente", amb.Messaggi)
                Dim inviate = amb.Righe("SELECT Nominativo, email, Mese, Anno FROM MailInviate")
                Assert.Equal({"Bianchi Anna", "anna@bianchi.example", "3", "2024"}, inviate(0).ItemArray.Select(Function(v) v.ToString).ToArray)
                smtp.Kill()
                Dim ricevuto = smtp.StandardOutput.ReadToEnd()
                Assert.Contains("Subject: Cartellino 03-2024", ricevuto)
                Assert.Contains("filename=Cartellino.html", ricevuto)
            Finally
                If Not smtp.HasExited Then smtp.Kill()
                File.Delete(impostazioni)
                RiPre.My.MyProject.Forms.Form10 = Nothing
            End Try
        End Using
    End Sub

End Class
