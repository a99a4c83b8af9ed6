Public Class AssenzeTest

    <Fact>
    Public Sub UnAssenzaSiAggiungeCambiaEdElimina()
        Using amb As New Ambiente()
            ' The columns Form1_Load adds to Assenze at start (Form1.Avvio.vb).
            amb.Esegui("ALTER TABLE [Assenze] ADD COLUMN [TotMese] VARCHAR(10) NULL")
            amb.Esegui("ALTER TABLE [Assenze] ADD COLUMN [CodiceEsportazione] varchar(10) NULL")
            Dim f = RiPre.My.MyProject.Forms.Form12
            f.Show()
            f.TextBox1.Text = "FE"
            f.TextBox2.Text = "Ferie"
            f.TextBox3.Text = "160"
            f.TextBox5.Text = "F01"
            f.Button3.PerformClick()
            ' FDisponibile (Form1.MenuOpzionali.vb) reads the available total as column 2 of the row found by
            ' Descrizione.
            Dim riga = amb.Righe("SELECT * FROM Assenze WHERE Descrizione = 'Ferie'")(0)
            Assert.Equal({"FE", "Ferie", "160", "", "F01"}, Enumerable.Range(0, 5).Select(Function(i) riga(i).ToString()).ToArray())

            ' The code is the key: saving it again changes that absence.
            Clic(f.DataGridView1, 0)
            f.TextBox3.Text = "200"
            f.Button3.PerformClick()
            Assert.Equal(1, amb.Righe("SELECT * FROM Assenze").Count)
            Assert.Equal("200", amb.Righe("SELECT TotDisponibile FROM Assenze WHERE ID = 'FE'")(0)(0))

            Clic(f.DataGridView1, 0)
            f.Button2.PerformClick()
            Assert.Equal(0, amb.Righe("SELECT * FROM Assenze").Count)
            RiPre.My.MyProject.Forms.Form12 = Nothing
        End Using
    End Sub

End Class
