''' <summary>
''' Drives the company window (Form4) through the project's default form instances, each test on a
''' fresh Ambiente database. The first test adds, renames and deletes one company, checking both the
''' Aziende table and the main window's ComboBox1. The second opens Form4 from the settings window's
''' Button3 and picks a company by double-click. Each test sets the default instance it used to
''' Nothing before its Using block ends, so a later test gets a new form.
''' </summary>
Public Class AziendeTest

    <Fact>
    Public Sub UnaziendaSiAggiungeCambiaEdEliminaEComparNellElencoPrincipale()
        Using amb As New Ambiente()
            Dim f = RiPre.My.MyProject.Forms.Form4
            f.Show()
            f.TextBox1.Text = "01234567890"
            f.TextBox2.Text = "Rossi Srl"
            f.Button3.PerformClick()
            Assert.Equal("Rossi Srl", amb.Righe("SELECT Denominazione FROM Aziende WHERE PartitaIva = '01234567890'")(0)(0))
            Assert.Contains("Rossi Srl", RiPre.My.MyProject.Forms.Form1.ComboBox1.Items.Cast(Of Object)().Select(Function(o) o.ToString()))

            ' Clicking row 0 loads the company back into the text boxes. Saving again with the
            ' same PartitaIva then updates that row instead of adding one, so the table still
            ' holds a single company.
            Clic(f.DataGridView1, 0)
            Assert.Equal("01234567890", f.TextBox1.Text)
            f.TextBox2.Text = "Rossi & Figli Srl"
            f.Button3.PerformClick()
            Dim righe = amb.Righe("SELECT PartitaIva, Denominazione FROM Aziende")
            Assert.Equal(1, righe.Count)
            Assert.Equal("Rossi & Figli Srl", righe(0)(1))

            Clic(f.DataGridView1, 0)
            f.Button2.PerformClick()
            Assert.Contains("Confermi la cancellazione?", amb.Messaggi)
            Assert.Equal(0, amb.Righe("SELECT * FROM Aziende").Count)
            Assert.Empty(RiPre.My.MyProject.Forms.Form1.ComboBox1.Items)
            RiPre.My.MyProject.Forms.Form4 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub ScegliereDalleImpostazioniPortaLaPartitaIvaPredefinita()
        Using amb As New Ambiente()
            amb.Esegui("INSERT INTO Aziende (PartitaIva, Denominazione) VALUES ('111', 'Alfa'), ('222', 'Beta')")
            Dim impostazioni = RiPre.My.MyProject.Forms.Form2
            impostazioni.Show()
            impostazioni.Button3.PerformClick()
            Dim f = RiPre.My.MyProject.Forms.Form4
            Assert.Equal("1", f.TextBox4.Text)
            ' Row 1 is Beta, the second company inserted. The double-click copies its PartitaIva
            ' into Form2's TB4 and disposes Form4.
            DoppioClic(f.DataGridView1, 1)
            Assert.Equal("222", impostazioni.TB4.Text)
            Assert.True(f.IsDisposed)
            RiPre.My.MyProject.Forms.Form2 = Nothing
        End Using
    End Sub

End Class
