''' <summary>
''' Drives the work-schedule window Form6 on a test database, after adding the TotSett and
''' Descrizione columns that the main window's load adds. One test saves a two-shift schedule with
''' Button3 and reads it back by column position: (12:00 − 08:00) + (17:00 − 13:00) = 8 hours, with
''' the weekday flags and TotSett 44. Editing the selected row updates it in place; clearing the
''' second shift leaves non-date text and TotSett NULL; Button2 deletes the row. The other two tests
''' open Form6 from the settings window or the employee card, where a double-click returns the
''' chosen code (and description) and disposes Form6.
''' </summary>
Public Class OrariLavoroTest

    ' The columns Form1_Load adds to OrariLavoro at start (Form1.Avvio.vb).
    Private Sub ColonneDiAvvio(ByVal amb As Ambiente)
        amb.Esegui("ALTER TABLE [OrariLavoro] ADD COLUMN [TotSett] Numeric NULL")
        amb.Esegui("ALTER TABLE [OrariLavoro] ADD COLUMN [Descrizione] VARCHAR(50) NULL")
    End Sub

    <Fact>
    Public Sub UnOrarioSiAggiungeCambiaEdEliminaConLeOreCheICalcoliLeggono()
        Using amb As New Ambiente()
            ColonneDiAvvio(amb)
            Dim f = RiPre.My.MyProject.Forms.Form6
            f.Show()
            f.TextBox2.Text = "Normale"
            f.TextBox3.Text = "08:00"
            f.TextBox5.Text = "12:00"
            f.TextBox6.Text = "13:00"
            f.TextBox7.Text = "17:00"
            For Each t In {f.TextBox8, f.TextBox9, f.TextBox10, f.TextBox11, f.TextBox12}
                t.Text = "x"
            Next
            f.TextBox13.Text = "4"
            f.TextBox15.Text = "44"
            f.Button3.PerformClick()
            Dim riga = amb.Righe("SELECT * FROM OrariLavoro")(0)
            ' By position as Form1.RicalcoloGiorno's cerchiamoilgiorno reads it: two shifts of "date time" text
            ' that CDate takes, Lu..Do in 5..11, the weekly hours in 12.
            Dim ore = RiPre.My.MyProject.Forms.Form10.Ore2Double(CDate(riga(4).ToString)) - RiPre.My.MyProject.Forms.Form10.Ore2Double(CDate(riga(3).ToString)) + RiPre.My.MyProject.Forms.Form10.Ore2Double(CDate(riga(2).ToString)) - RiPre.My.MyProject.Forms.Form10.Ore2Double(CDate(riga(1).ToString))
            Assert.Equal(8.0, ore)
            Assert.Equal("08:00:00", riga(1).ToString.Split(" "c)(1))
            Assert.Equal({"x", "x", "x", "x", "x", "4", ""}, Enumerable.Range(5, 7).Select(Function(i) riga(i).ToString()).ToArray())
            Assert.Equal(44.0, CDbl(riga(12)))
            Assert.Equal("Normale", riga("Descrizione"))

            ' A single shift leaves the second pair empty, which the readers test with IsDate.
            Clic(f.DataGridView1, 0)
            Assert.Equal("08:00:00", f.TextBox3.Text)
            f.TextBox6.Text = ""
            f.TextBox7.Text = ""
            f.TextBox15.Text = ""
            f.Button3.PerformClick()
            riga = amb.Righe("SELECT * FROM OrariLavoro")(0)
            Assert.Equal(1, amb.Righe("SELECT * FROM OrariLavoro").Count)
            Assert.False(IsDate(riga(3).ToString))
            Assert.True(IsDBNull(riga(12)))

            Clic(f.DataGridView1, 0)
            f.Button2.PerformClick()
            Assert.Equal(0, amb.Righe("SELECT * FROM OrariLavoro").Count)
            RiPre.My.MyProject.Forms.Form6 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub ScegliereDalleImpostazioniPortaIlCodiceOrarioPredefinito()
        Using amb As New Ambiente()
            ColonneDiAvvio(amb)
            amb.Esegui("INSERT INTO OrariLavoro (ID, Descrizione) VALUES (1, 'Normale'), (2, 'Mattino')")
            Dim impostazioni = RiPre.My.MyProject.Forms.Form2
            impostazioni.Show()
            impostazioni.Button4.PerformClick()
            Dim f = RiPre.My.MyProject.Forms.Form6
            DoppioClic(f.DataGridView1, 1)
            Assert.Equal("2", impostazioni.TB5.Text)
            Assert.True(f.IsDisposed)
            RiPre.My.MyProject.Forms.Form2 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub ScegliereDallaSchedaDipendentePortaCodiceEDescrizione()
        Using amb As New Ambiente()
            ColonneDiAvvio(amb)
            amb.Esegui("INSERT INTO OrariLavoro (ID, Descrizione) VALUES (1, 'Normale'), (2, 'Mattino')")
            ' Form8 closes itself when the main window has no company chosen.
            RiPre.My.MyProject.Forms.Form1.pivaSel = "111"
            Dim scheda = RiPre.My.MyProject.Forms.Form8
            Premi(scheda.Button4)
            Dim f = RiPre.My.MyProject.Forms.Form6
            Assert.Equal("2", f.TextBox4.Text)
            DoppioClic(f.DataGridView1, 1)
            Assert.Equal("2", scheda.TextBox5.Text)
            Assert.Equal("Mattino", scheda.TextBox36.Text)
            Assert.True(f.IsDisposed)
            RiPre.My.MyProject.Forms.Form8 = Nothing
        End Using
    End Sub

End Class
