''' <summary>
''' Exercises Form5, the grades window, with company Alfa chosen in the main window after
''' ElencoAziende fills its list. Button3 adds a grade, which then appears in the main window's
''' ComboBox4. Saving again after selecting row 0 renames that row instead of adding another, and
''' Button2 deletes it, which leaves Qualifica empty.
''' </summary>
Public Class QualificheTest

    <Fact>
    Public Sub UnaQualificaSiAggiungeCambiaEdEliminaEComparNellaFinestraPrincipale()
        Using amb As New Ambiente()
            amb.Esegui("INSERT INTO Aziende (PartitaIva, Denominazione) VALUES ('111', 'Alfa')")
            Dim principale = RiPre.My.MyProject.Forms.Form1
            principale.ElencoAziende()
            principale.ComboBox1.Text = "Alfa"
            Dim f = RiPre.My.MyProject.Forms.Form5
            f.Show()
            f.TextBox2.Text = "Operaio"
            f.Button3.PerformClick()
            Assert.Equal("Operaio", amb.Righe("SELECT Descrizione FROM Qualifica")(0)(0))
            ' ComboBox4 shows the grades of the company chosen in the main window.
            Assert.Contains("Operaio", principale.ComboBox4.Items.Cast(Of DataRowView)().Select(Function(r) r("Descrizione").ToString()))

            Clic(f.DataGridView1, 0)
            f.TextBox2.Text = "Impiegato"
            f.Button3.PerformClick()
            Dim righe = amb.Righe("SELECT Descrizione FROM Qualifica")
            Assert.Equal(1, righe.Count)
            Assert.Equal("Impiegato", righe(0)(0))

            Clic(f.DataGridView1, 0)
            f.Button2.PerformClick()
            Assert.Equal(0, amb.Righe("SELECT * FROM Qualifica").Count)
            RiPre.My.MyProject.Forms.Form5 = Nothing
        End Using
    End Sub

End Class
