''' <summary>
''' Tests Form11, the window that keeps overtime bands for each qualification in the Straordinari
''' table, and how Form2 takes a band from it. The first test adds a band through Form11's fields
''' and Button3, reads the row back, clicks the grid row to load it, saves a new rate over it, then
''' deletes it with Button2. The second test fills Straordinari directly. It then opens Form11 from
''' two Form2 buttons and double-clicks a different grid row each time.
''' </summary>
Public Class StraordinariTest

    <Fact>
    Public Sub UnaFasciaSiAggiungeCambiaEdEliminaComeLaLeggeIlCalcolo()
        Using amb As New Ambiente()
            ' The row is inserted before the window is shown, so that ComboBox1 offers Operaio.
            amb.Esegui("INSERT INTO Qualifica (Descrizione) VALUES ('Operaio')")
            Dim f = RiPre.My.MyProject.Forms.Form11
            f.Show()
            Assert.Contains("Operaio", f.ComboBox1.Items.Cast(Of Object)().Select(Function(o) o.ToString()))
            f.ComboBox1.Text = "Operaio"
            f.TextBox1.Text = "Straordinario 25%"
            f.TextBox2.Text = "25"
            f.ComboBox2.Text = "straordinarie"
            f.ComboBox3.Text = "lavorativo"
            f.Button3.PerformClick()
            ' The query of the overtime chain (Form1.SestaEStraordinari.vb); columns 5 to 8 left empty are "",
            ' which the chain compares with "".
            Dim righe = amb.Righe("SELECT * FROM Straordinari WHERE Qualifica = 'Operaio' AND TipoOre = 'straordinarie' ORDER BY Maggiorazione DESC")
            Assert.Equal(1, righe.Count)
            Assert.Equal("Straordinario 25%", righe(0)(1))
            Assert.Equal(25.0, CDbl(righe(0)(2)))
            Assert.Equal("lavorativo", righe(0)(4))
            Assert.Equal({"", "", "", ""}, Enumerable.Range(5, 4).Select(Function(i) righe(0)(i)).ToArray())

            Clic(f.DataGridView1, 0)
            Assert.Equal("Straordinario 25%", f.TextBox1.Text)
            ' The comma decimal is read back as 30.5. The row count staying at 1 shows that
            ' Button3 changed the clicked band rather than adding one.
            f.TextBox2.Text = "30,5"
            f.Button3.PerformClick()
            righe = amb.Righe("SELECT * FROM Straordinari")
            Assert.Equal(1, righe.Count)
            Assert.Equal(30.5, CDbl(righe(0)(2)))

            Clic(f.DataGridView1, 0)
            f.Button2.PerformClick()
            Assert.Equal(0, amb.Righe("SELECT * FROM Straordinari").Count)
            RiPre.My.MyProject.Forms.Form11 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub ScegliereDalleImpostazioniRiempieIlCampoDelPulsanteNascosto()
        Using amb As New Ambiente()
            amb.Esegui("INSERT INTO Straordinari (Qualifica, Descrizione, Maggiorazione, TipoOre) VALUES ('Operaio', 'Straordinario 25%', 25, 'straordinarie'), ('Operaio', 'Notturno', 50, 'straordinarie')")
            Dim impostazioni = RiPre.My.MyProject.Forms.Form2
            impostazioni.Show()
            ' Button8 fills TB8, Button7 fills TB9 (bands in order of Maggiorazione, highest first).
            Premi(impostazioni.Button8)
            ' Row 0 is Notturno, the band with the higher Maggiorazione (50 against 25).
            DoppioClic(RiPre.My.MyProject.Forms.Form11.DataGridView1, 0)
            Premi(impostazioni.Button7)
            DoppioClic(RiPre.My.MyProject.Forms.Form11.DataGridView1, 1)
            Assert.Equal("Notturno", impostazioni.TB8.Text)
            Assert.Equal("Straordinario 25%", impostazioni.TB9.Text)
            RiPre.My.MyProject.Forms.Form2 = Nothing
        End Using
    End Sub

End Class
