''' <summary>
''' Checks the holiday windows against the database through the Ambiente test fixture. Form9 keeps
''' holidays in Festivi and Form87 keeps them in FestiviCalnorix. In each window, Button3 saves the
''' day and month typed in TextBox2 and TextBox3, clicking a grid row first makes the next save
''' change that row, and Button2 deletes the clicked row. Each test sets the form's default instance
''' back to Nothing, so the next test builds a new window.
''' </summary>
Public Class FestiviTest

    <Fact>
    Public Sub UnFestivoSiAggiungeCambiaEdElimina()
        Using amb As New Ambiente()
            Dim f = RiPre.My.MyProject.Forms.Form9
            f.Show()
            f.TextBox2.Text = "25"
            f.TextBox3.Text = "12"
            f.Button3.PerformClick()
            ' Stored as numbers: the readers match "Giorno = 25 AND Mese = 12".
            Assert.Equal(1, amb.Righe("SELECT * FROM Festivi WHERE Giorno = 25 AND Mese = 12").Count)

            ' Clicking row 0 selects the saved holiday, so the next Button3 click changes that row
            ' instead of adding one; the count of 1 below proves this.
            Clic(f.DataGridView1, 0)
            f.TextBox2.Text = "26"
            f.Button3.PerformClick()
            Assert.Equal(1, amb.Righe("SELECT * FROM Festivi").Count)
            Assert.Equal(1, amb.Righe("SELECT * FROM Festivi WHERE Giorno = 26 AND Mese = 12").Count)

            Clic(f.DataGridView1, 0)
            f.Button2.PerformClick()
            Assert.Equal(0, amb.Righe("SELECT * FROM Festivi").Count)
            RiPre.My.MyProject.Forms.Form9 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub UnGiornoCheNonEsisteNonSiSalva()
        Using amb As New Ambiente()
            Dim f = RiPre.My.MyProject.Forms.Form9
            f.Show()
            f.TextBox2.Text = "31"
            f.TextBox3.Text = "2"
            ' February has no 31st, so the window shows a message and writes nothing.
            f.Button3.PerformClick()
            Assert.Contains("Inserire un giorno e un mese validi", amb.Messaggi)
            Assert.Equal(0, amb.Righe("SELECT * FROM Festivi").Count)
            RiPre.My.MyProject.Forms.Form9 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub IFestiviDelloValtatoSiTengonoInFestiviCalnorix()
        Using amb As New Ambiente()
            ' The table Form1_Load creates for Opzione "valtato" (Form1.Avvio.vb).
            amb.Esegui("CREATE TABLE [FestiviCalnorix] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Giorno] integer null, [Mese] integer null);")
            Dim f = RiPre.My.MyProject.Forms.Form87
            f.Show()
            f.TextBox2.Text = "15"
            f.TextBox3.Text = "8"
            f.Button3.PerformClick()
            Assert.Equal(1, amb.Righe("SELECT * FROM FestiviCalnorix WHERE Giorno = 15 AND Mese = 8").Count)

            Clic(f.DataGridView1, 0)
            f.TextBox2.Text = "16"
            f.Button3.PerformClick()
            Assert.Equal(1, amb.Righe("SELECT * FROM FestiviCalnorix WHERE Giorno = 16 AND Mese = 8").Count)

            Clic(f.DataGridView1, 0)
            f.Button2.PerformClick()
            Assert.Equal(0, amb.Righe("SELECT * FROM FestiviCalnorix").Count)
            ' Saving through Form87 leaves Festivi empty.
            Assert.Equal(0, amb.Righe("SELECT * FROM Festivi").Count)
            RiPre.My.MyProject.Forms.Form87 = Nothing
        End Using
    End Sub

End Class
