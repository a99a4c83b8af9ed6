''' <summary>
''' Exercises Form7, the INAIL positions window. When it opens with pivaSel set to 111 it proposes
''' that company, and Button3 stores the typed number under it. Saving after selecting row 0 changes
''' that position rather than adding one, so the table then holds two rows: the edited one and
''' company 222's 999. Button2 deletes the selected row. After each step the main window's ComboBox5
''' holds company 111's positions only.
''' </summary>
Public Class PosizioniInailTest

    <Fact>
    Public Sub UnaPosizioneSiAggiungeCambiaEdEliminaEComparTraQuelleDellAzienda()
        Using amb As New Ambiente()
            amb.Esegui("INSERT INTO Aziende (PartitaIva, Denominazione) VALUES ('111', 'Alfa'), ('222', 'Beta')")
            amb.Esegui("INSERT INTO Inail (PosInail, CodiceAzienda) VALUES ('999', '222')")
            Dim principale = RiPre.My.MyProject.Forms.Form1
            principale.pivaSel = "111"
            Dim f = RiPre.My.MyProject.Forms.Form7
            f.Show()
            ' The company chosen in the main window is proposed.
            Assert.Equal("111", f.ComboBox1.Text)
            f.TextBox1.Text = "12345678"
            f.Button3.PerformClick()
            Assert.Equal(1, amb.Righe("SELECT * FROM Inail WHERE PosInail = '12345678' AND CodiceAzienda = '111'").Count)
            ' The main window lists only the positions of its company.
            Assert.Equal({"12345678"}, principale.ComboBox5.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())

            Clic(f.DataGridView1, 0)
            Assert.Equal("12345678", f.TextBox1.Text)
            f.TextBox1.Text = "12345679"
            f.Button3.PerformClick()
            Assert.Equal(2, amb.Righe("SELECT * FROM Inail").Count)
            Assert.Equal({"12345679"}, principale.ComboBox5.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())

            Clic(f.DataGridView1, 0)
            f.Button2.PerformClick()
            Assert.Equal(0, amb.Righe("SELECT * FROM Inail WHERE CodiceAzienda = '111'").Count)
            Assert.Empty(principale.ComboBox5.Items)
            RiPre.My.MyProject.Forms.Form7 = Nothing
        End Using
    End Sub

End Class
