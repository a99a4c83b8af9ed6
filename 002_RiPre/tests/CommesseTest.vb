''' <summary>
''' Job orders: "Gestione commesse" (Form50, table Commesse) and the valnevia job orders
''' (Form64, Commesseorari) picked from the employees window.
''' </summary>
Public Class CommesseTest

    <Fact>
    Public Sub GestioneCommesseSalvaLeOreDelDipendenteSullaCommessa()
        Using amb As New Ambiente()
            Try
                ' Avvia is given an empty option string, and the Commesse menu opens Form50.
                Dim principale = Avvia(amb, "")
                principale.CommesseToolStripMenuItem.PerformClick()
                Dim commesse = RiPre.My.MyProject.Forms.Form50
                Assert.True(commesse.Visible)
                ' SelectedValue 2L picks employee ID 2, as the stored CodDip 2 and CognomeNome
                ' Verdi Luca show.
                commesse.ComboBox1.SelectedValue = 2L
                commesse.DateTimePicker1.Value = New Date(2024, 3, 5)
                commesse.ComboBox4.Text = "Cantiere A"
                commesse.TextBox2.Text = "08:00"
                commesse.TextBox3.Text = "12:30"
                ' TextBox4 is left empty, so TotaleOre is 08:00 to 12:30, 4.5 hours, read back
                ' from the table as '4,5'.
                commesse.Button3.PerformClick()
                Dim righe = amb.Righe("SELECT CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, inizio, fine, TotaleOre FROM Commesse")
                Assert.Equal(1, righe.Count)
                ' Without a total the hours between start and end are taken.
                Assert.Equal({"2", "Verdi Luca", "2024", "3", "5", "Cantiere A", "08:00", "12:30", "4,5"}, righe(0).ItemArray.Select(Function(v) v.ToString).ToArray())
                Assert.Equal(1, commesse.DataGridView1.RowCount)
                ' A typed total is kept as it is.
                Clic(commesse.DataGridView1, 0)
                Assert.Equal("Verdi Luca", commesse.ComboBox1.Text)
                commesse.TextBox4.Text = "5"
                commesse.Button3.PerformClick()
                Assert.Equal("5", amb.Righe("SELECT TotaleOre FROM Commesse")(0)(0).ToString)
                ' There is still one row, so saving after clicking a row updates it rather than
                ' adding another.
                Assert.Equal(1, amb.Righe("SELECT * FROM Commesse").Count)
                Assert.Empty(amb.Messaggi)
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CommessaValneviaSceltaDaLavoratoriDiventaIlCodiceFisso()
        Using amb As New Ambiente()
            Try
                Dim principale = Avvia(amb, "valnevia")
                ' stringacon is emptied before the menu opens Form8.
                principale.stringacon = ""
                principale.InserimentoModificaDatiToolStripMenuItem.PerformClick()
                Dim lavoratori = RiPre.My.MyProject.Forms.Form8
                Clic(lavoratori.DataGridView1, RigaDi(lavoratori, "Rossi"))
                ' With Rossi's row clicked, Button4 opens Form64, whose TextBox8 holds '1'.
                lavoratori.Button4.PerformClick()
                Dim scelta = RiPre.My.MyProject.Forms.Form64
                Assert.True(scelta.Visible)
                Assert.Equal("1", scelta.TextBox8.Text)
                scelta.TextBox2.Text = "Cantiere A"
                scelta.TextBox3.Text = "08:00:00"
                scelta.TextBox4.Text = "17:00:00"
                scelta.TextBox7.Text = "8"
                scelta.TextBox9.Text = "4"
                scelta.Button3.PerformClick()
                Dim righe = amb.Righe("SELECT ID, Descrizione, ENT1, USC1, ENT2, USC2, Ordinarie, OreSabato FROM Commesseorari")
                ' The saved row has ID 1 and the times in ENT1 and USC1, with the second pair
                ' empty. Ordinarie is 8 from TextBox7 and OreSabato is 4 from TextBox9.
                Assert.Equal({"1", "Cantiere A", "08:00:00", "17:00:00", "", "", "8", "4"}, righe(0).ItemArray.Select(Function(v) v.ToString).ToArray())
                ' Double-clicking the job order disposes Form64 and writes its ID and description
                ' into Form8's TextBox5 and TextBox36.
                DoppioClic(scelta.DataGridView1, 0)
                Assert.True(scelta.IsDisposed)
                Assert.Equal({"1", "Cantiere A"}, {lavoratori.TextBox5.Text, lavoratori.TextBox36.Text})
                ' "Gestione commesse" offers the job orders as descriptions.
                principale.CommesseToolStripMenuItem.PerformClick()
                ' The combo holds exactly the one Commesseorari description and nothing else.
                Assert.Equal({"Cantiere A"}, RiPre.My.MyProject.Forms.Form50.ComboBox4.Items.Cast(Of Object).Select(Function(v) v.ToString).ToArray())
                Assert.Empty(amb.Messaggi)
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

End Class
