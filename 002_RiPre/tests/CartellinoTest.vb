''' <summary>
''' The timecard window (Form10) and the windows it opens, on March 2024 (the 1st is a Friday) for
''' employees of schedule 1: 08:00-12:00 and 13:00-17:00, Monday to Friday.
''' </summary>
Public Class CartellinoTest

    ''' <summary>
    ''' Seeds one company, schedule 1 and two employees of that company who share schedule 1 and the
    ''' Qualifica Impiegato. It also adds the absence Ferie with an empty TotDisponibile. The tests'
    ''' day numbers and hour totals follow from these rows.
    ''' </summary>
    Friend Shared Sub Anagrafica(ByVal amb As Ambiente)
        amb.Esegui("INSERT INTO Aziende (PartitaIva, Denominazione) VALUES ('01234567890', 'Rossi Srl')")
        ' Each time carries the fixed date 30/12/1899, so only the time of day varies. An 'x'
        ' marks Monday to Friday as working days, and the empty Sa and Do leave the weekend off.
        amb.Esegui("INSERT INTO OrariLavoro (ID, inizio1, fine1, inizio2, fine2, Lu, Ma, Me, Gi, Ve, Sa, Do) VALUES " _
                   & "(1, '30/12/1899 08:00:00', '30/12/1899 12:00:00', '30/12/1899 13:00:00', '30/12/1899 17:00:00', 'x', 'x', 'x', 'x', 'x', '', '')")
        amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Matricola, Qualifica, Livello, Assunzione, Dimissione, CodiceOrario, Azienda, PosInail, CodRilVir) VALUES " _
                   & "(1, 'Bianchi', 'Anna', '7', 'Impiegato', 3, '01/01/2020', '31/12/2030', 1, '01234567890', '', '0001')")
        amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Matricola, Qualifica, Livello, Assunzione, Dimissione, CodiceOrario, Azienda, PosInail, CodRilVir) VALUES " _
                   & "(2, 'Verdi', 'Luca', '8', 'Impiegato', 3, '01/01/2020', '31/12/2030', 1, '01234567890', '', '0002')")
        amb.Esegui("INSERT INTO Assenze (ID, Descrizione, TotDisponibile) VALUES ('Fe', 'Ferie', '')")
    End Sub

    ''' <summary>The main window's start and company, then the timecard filled as its openers fill it.</summary>
    Friend Shared Function Apri(ByVal amb As Ambiente) As RiPre.Form10
        ' The main window is started and the seeded company's PartitaIva goes into pivaSel before
        ' Form10 is shown.
        Dim principale = amb.Principale()
        Anagrafica(amb)
        principale.pivaSel = "01234567890"
        Dim cartellino = RiPre.My.MyProject.Forms.Form10
        cartellino.Show()
        ' The text boxes take employee 1's ID, surname, name, Qualifica and schedule code, then
        ' month 03 of 2024. Button2 loads that month, and the first test shows that this creates
        ' 31 Cartellino rows.
        cartellino.TextBox17.Text = "1"
        cartellino.TextBox13.Text = "Bianchi"
        cartellino.TextBox12.Text = "Anna"
        cartellino.TextBox15.Text = "Impiegato"
        cartellino.TextBox18.Text = "1"
        cartellino.ComboBox4.Text = "03"
        cartellino.ComboBox5.Text = "2024"
        cartellino.Button2.PerformClick()
        Return cartellino
    End Function

    ''' <summary>
    ''' Sets the default instances of the windows these tests open to Nothing, so the next test gets
    ''' new ones. Every test calls it from Finally, so it runs even when an assertion fails.
    ''' </summary>
    Friend Shared Sub Chiudi()
        RiPre.My.MyProject.Forms.Form17 = Nothing
        RiPre.My.MyProject.Forms.Form21 = Nothing
        RiPre.My.MyProject.Forms.Form10 = Nothing
    End Sub

    ''' <summary>
    ''' giorno is 1-based, so day 4 is grid row 3. The times fill the columns in order, entrata1,
    ''' uscita1, entrata2 and so on, so two times set only the first pair.
    ''' </summary>
    Private Shared Sub Timbra(ByVal cartellino As RiPre.Form10, ByVal giorno As Integer, ByVal ParamArray orari() As String)
        Dim colonne() As String = {"entrata1", "uscita1", "entrata2", "uscita2", "entrata3", "uscita3"}
        For i As Integer = 0 To orari.Length - 1
            cartellino.DataGridView1.Rows(giorno - 1).Cells(colonne(i)).Value = orari(i)
        Next
    End Sub

    <Fact>
    Public Sub CaricaIlMeseECreaUnaRigaPerGiorno()
        Using amb As New Ambiente()
            Try
                Dim cartellino = Apri(amb)
                ' March has 31 days, so the load writes one Cartellino row per day for employee 1.
                Assert.Equal(31, amb.Righe("SELECT * FROM Cartellino WHERE CodDip = 1 AND Anno = 2024 AND Mese = 3").Count)
                Assert.Equal(31, cartellino.DataGridView1.Rows.Count)
                ' March 1st 2024 is a Friday, hence Ve on row 0.
                Assert.Equal("Ve", cartellino.DataGridView1.Rows(0).Cells("GiornoSet").Value.ToString)
                ' A second load finds the rows and adds none.
                cartellino.Button2.PerformClick()
                ' The count is filtered by CodDip only and still reads 31, so the second load
                ' added no rows in any month.
                Assert.Equal(31, amb.Righe("SELECT * FROM Cartellino WHERE CodDip = 1").Count)
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SalvaTimbratureEAssenzaERiempiePresenzeERiepiloghi()
        Using amb As New Ambiente()
            Try
                Dim cartellino = Apri(amb)
                ' Day 4 is a Monday matching the schedule's eight hours exactly. Day 5 ends at
                ' 19:00, two hours past 17:00. Day 9 is a Saturday with four hours. Row 5, which
                ' is day 6, gets an 8-hour Ferie absence.
                Timbra(cartellino, 4, "08:00", "12:00", "13:00", "17:00")
                Timbra(cartellino, 5, "08:00", "12:00", "13:00", "19:00")
                Timbra(cartellino, 9, "08:00", "12:00")
                cartellino.DataGridView1.Rows(5).Cells("Assenza1").Value = "Ferie"
                cartellino.DataGridView1.Rows(5).Cells("OreAss1").Value = 8
                ' The current cell is moved to row 3 before TextBox54 is set, and after saving,
                ' Loc2 of day 4 holds 'Magazzino'.
                cartellino.DataGridView1.CurrentCell = cartellino.DataGridView1.Rows(3).Cells("entrata1")
                cartellino.TextBox54.Text = "Magazzino"
                cartellino.Button3.PerformClick()

                Assert.Contains("Cartellino salvato", amb.Messaggi)
                Dim giorni = amb.Righe("SELECT Giorno, Ordinarie, Straordinarie, Assenza1, OreAss1, Loc2 FROM Cartellino WHERE CodDip = 1 AND Anno = 2024 AND Mese = 3 ORDER BY Giorno")
                ' giorni is ordered by Giorno, so index 3 is day 4, with 8 ordinary and 0 overtime
                ' hours. Index 4 is day 5, with 8 ordinary hours and the 2 hours after 17:00 as
                ' overtime.
                Assert.Equal({8.0, 0.0}, {CDbl(giorni(3)("Ordinarie")), CDbl(giorni(3)("Straordinarie"))})
                Assert.Equal("Magazzino", giorni(3)("Loc2").ToString)
                Assert.Equal({8.0, 2.0}, {CDbl(giorni(4)("Ordinarie")), CDbl(giorni(4)("Straordinarie"))})
                Assert.Equal({"Ferie", "8"}, {giorni(5)("Assenza1").ToString, giorni(5)("OreAss1").ToString})
                ' Saturday is a day off: its hours are overtime.
                Assert.Equal({0.0, 4.0}, {CDbl(giorni(8)("Ordinarie")), CDbl(giorni(8)("Straordinarie"))})
                ' The grid shows the computed hours.
                Assert.Equal("2", cartellino.DataGridView1.Rows(4).Cells("Straordinarie").Value.ToString)

                ' The working days without punches or absence are listed.
                Assert.Equal("1, 7, 8, 11, 12, 13, 14, 15, 18, 19, 20, 21, 22, 25, 26, 27, 28, 29, ", amb.Righe("SELECT GiorniNonCongrui FROM Incongruenze WHERE CodDip = 1")(0)(0).ToString)

                ' Presenze holds one row per hour type used in the month, in ID order: ordinarie,
                ' straordinarie, then the absence Ferie.
                Dim presenze = amb.Righe("SELECT * FROM Presenze WHERE CodDip = 1 AND Anno = 2024 AND Mese = 3 ORDER BY ID")
                Assert.Equal({"ordinarie", "straordinarie", "Ferie"}, presenze.Cast(Of DataRow).Select(Function(r) r("RigaOre").ToString).ToArray)
                ' Day N sits at column N + 5, so columns 9, 10 and 11 are days 4, 5 and 6. They
                ' read 8, 8 and 0 in the ordinarie row, so the Ferie day counts no ordinary hours.
                Assert.Equal({"8", "8", "0"}, {presenze(0)(4 + 5).ToString, presenze(0)(5 + 5).ToString, presenze(0)(6 + 5).ToString})
                ' The totals work out as follows: ordinarie 8 + 8 = 16; straordinarie 2 on day 5
                ' plus 4 on Saturday 9 = 6; Ferie 8.
                Assert.Equal({"16", "6", "8"}, presenze.Cast(Of DataRow).Select(Function(r) r("Tot").ToString).ToArray)
                Assert.Equal({"Bianchi Anna", "01234567890", "Impiegato"}, {presenze(0)("CognomeNome").ToString, presenze(0)("Azienda").ToString, presenze(0)("Qualifica").ToString})
                ' Riepiloghi is looked up by CognomeNome, which is surname, a space, then name, as
                ' Presenze stores it.
                Dim riepiloghi = amb.Righe("SELECT TipoTotale, Ore FROM Riepiloghi WHERE CognomeNome = 'Bianchi Anna' AND Anno = 2024 AND Mese = 3 ORDER BY ID")
                Assert.Equal({"ordinarie 16", "straordinarie 6", "Ferie 8"}, riepiloghi.Cast(Of DataRow).Select(Function(r) r(0).ToString & " " & r(1).ToString).ToArray)

                ' A second save replaces the month's rows.
                cartellino.Button3.PerformClick()
                ' After the second save the counts are still 3, 3 and 1, so the month's earlier
                ' Presenze, Riepiloghi and Incongruenze rows were not duplicated.
                Assert.Equal(3, amb.Righe("SELECT * FROM Presenze WHERE CodDip = 1").Count)
                Assert.Equal(3, amb.Righe("SELECT * FROM Riepiloghi").Count)
                Assert.Equal(1, amb.Righe("SELECT * FROM Incongruenze").Count)
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UnFestivoPagaLeOreDelGiornoEFaStraordinarioIlLavoro()
        Using amb As New Ambiente()
            Try
                Dim cartellino = Apri(amb)
                ' Monday 4th and Sunday 10th are holidays; Sunday is free for the schedule, and
                ' CompFest pays 6 hours since Monday works.
                amb.Esegui("INSERT INTO Festivi (Giorno, Mese) VALUES (4, 3)")
                amb.Esegui("INSERT INTO Festivi (Giorno, Mese) VALUES (10, 3)")
                ' A CompFest row for Qualifica Impiegato with Giorno1 4 and Giorno2 6.
                amb.Esegui("INSERT INTO CompFest (Qualifica, Giorno1, Giorno2) VALUES ('Impiegato', 4, 6)")
                Timbra(cartellino, 4, "08:00", "12:00")
                cartellino.Button3.PerformClick()
                Dim giorni = amb.Righe("SELECT Ordinarie, Straordinarie, Assenza1, OreAss1 FROM Cartellino WHERE CodDip = 1 AND Mese = 3 ORDER BY Giorno")
                ' Day 4 is row 3. Its four punched hours become overtime with 0 ordinary hours,
                ' and the absence columns read Festivo with 8 hours, the schedule's full day.
                Assert.Equal({"0", "4", "Festivo", "8"}, giorni(3).ItemArray.Select(Function(v) v.ToString).ToArray)
                ' Day 10 is row 9, a Sunday. It has no worked hours but gets Festivo with 6 hours.
                Assert.Equal({"0", "0", "Festivo", "6"}, giorni(9).ItemArray.Select(Function(v) v.ToString).ToArray)
                ' The holiday is not checked against the schedule.
                Assert.StartsWith("1, 5, 6, ", amb.Righe("SELECT GiorniNonCongrui FROM Incongruenze")(0)(0).ToString)
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub IlDettaglioStraordinariMostraLaFasciaDelGiorno()
        Using amb As New Ambiente()
            Try
                Dim cartellino = Apri(amb)
                ' An overtime band for Impiegato on working days: 25% markup, type straordinarie,
                ' OreMassime 10 and no time span.
                amb.Esegui("INSERT INTO Straordinari (Qualifica, Descrizione, Maggiorazione, TipoOre, TipoGiorno, OreMassime, OreSoglia, Inizio, Fine) " _
                           & "VALUES ('Impiegato', 'Straordinario 25%', 25, 'straordinarie', 'lavorativo', '10', '', '', '')")
                Timbra(cartellino, 5, "08:00", "12:00", "13:00", "19:00")
                cartellino.Button3.PerformClick()
                ' Day 5's two overtime hours fall in the band, whose name shows in TipoStraord of
                ' grid row 4. DettaglioStraordinari gets one row with 2 hours.
                Assert.Equal("Straordinario 25%", cartellino.DataGridView1.Rows(4).Cells("TipoStraord").Value.ToString)
                Assert.Equal("Straordinario 25% 2", amb.Righe("SELECT Descrizione, TotaleOre FROM DettaglioStraordinari WHERE CodDip = 1")(0).ItemArray.Aggregate("", Function(a, v) (a & " " & v.ToString).Trim))

                ' Button5 opens Form17 with the timecard's year, month and employee ID. Its grid
                ' holds a single row, for day 5.
                cartellino.Button5.PerformClick()
                Dim dettaglio = RiPre.My.MyProject.Forms.Form17
                Assert.Equal({"2024", "03", "1"}, {dettaglio.TextBox1.Text, dettaglio.TextBox2.Text, dettaglio.TextBox3.Text})
                Assert.Equal(1, dettaglio.DataGridView1.Rows.Count)
                Assert.Equal({"5", "Straordinario 25%", "2"}, {dettaglio.DataGridView1.Rows(0).Cells("Giorno").Value.ToString, dettaglio.DataGridView1.Rows(0).Cells("Descrizione").Value.ToString, dettaglio.DataGridView1.Rows(0).Cells("TotaleOre").Value.ToString})
                ' Its band list is the Qualifica's, read from the timecard.
                Assert.Contains("Straordinario 25%", dettaglio.DescrizioneTextBox.Items.Cast(Of Object).Select(Function(o) o.ToString))
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' An ordinary band counts the day's hours in its span less the overtime, which is taken from
    ''' the end of the day: with 08-12, 13-17 and 18-20 the 2 overtime hours are the third pair, and
    ''' the band 06-22 keeps the 8 ordinary hours; with one pair 08-18 they come off its end, and the
    ''' band 16-22 gets nothing.
    ''' </summary>
    <Fact>
    Public Sub LaFasciaOrdinariaPerdeLoStraordinarioDallUltimaCoppia()
        Using amb As New Ambiente()
            Try
                Dim cartellino = Apri(amb)
                ' An ordinarie band from hour 6 to hour 22, with Inizio and Fine given as whole
                ' hours in text.
                amb.Esegui("INSERT INTO Straordinari (Qualifica, Descrizione, Maggiorazione, TipoOre, TipoGiorno, OreMassime, OreSoglia, Inizio, Fine) " _
                           & "VALUES ('Impiegato', 'Diurno', 10, 'ordinarie', 'lavorativo', '', '', '6', '22')")
                Timbra(cartellino, 5, "08:00", "12:00", "13:00", "17:00", "18:00", "20:00")
                cartellino.Button3.PerformClick()
                Assert.Equal({"Diurno", "8"}, amb.Righe("SELECT Descrizione, TotaleOre FROM DettaglioStraordinari WHERE CodDip = 1")(0).ItemArray.Select(Function(v) v.ToString).ToArray())
            Finally
                Chiudi()
            End Try
        End Using
        ' A second Ambiente gives a fresh database for the one-pair case.
        Using amb As New Ambiente()
            Try
                Dim cartellino = Apri(amb)
                amb.Esegui("INSERT INTO Straordinari (Qualifica, Descrizione, Maggiorazione, TipoOre, TipoGiorno, OreMassime, OreSoglia, Inizio, Fine) " _
                           & "VALUES ('Impiegato', 'Serale', 10, 'ordinarie', 'lavorativo', '', '', '16', '22')")
                ' Day 6 is a Wednesday. 08:00 to 18:00 is 10 hours with 2 overtime, taken from 16
                ' to 18. That leaves nothing in the 16-22 band, so no detail row is written.
                Timbra(cartellino, 6, "08:00", "18:00")
                cartellino.Button3.PerformClick()
                Assert.Equal(0, amb.Righe("SELECT * FROM DettaglioStraordinari WHERE CodDip = 1").Count)
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AssenzaMultiplaSuiGiorniLavorativiDiPiuLavoratori()
        Using amb As New Ambiente()
            Try
                Dim principale = amb.Principale()
                Anagrafica(amb)
                principale.pivaSel = "01234567890"
                Dim multipla = RiPre.My.MyProject.Forms.Form21
                multipla.Show()
                ' Form21 lists both seeded employees of the selected company.
                Assert.Equal(2, multipla.DataGridView1.Rows.Count)
                multipla.ComboBox1.Text = "Ferie"
                ' The range 7 to 11 March runs Thursday, Friday, Saturday, Sunday, Monday.
                ' Selecting both grid rows applies the absence to each employee.
                multipla.DateTimePicker1.Value = New Date(2024, 3, 7)
                multipla.DateTimePicker2.Value = New Date(2024, 3, 11)
                multipla.TextBox1.Text = "8"
                multipla.DataGridView1.Rows(0).Selected = True
                multipla.DataGridView1.Rows(1).Selected = True
                multipla.Button1.PerformClick()

                Assert.Contains("Dati salvati", amb.Messaggi)
                ' Thursday, Friday and Monday: the weekend is not a working day.
                Assert.Equal({"1 7", "1 8", "1 11", "2 7", "2 8", "2 11"}, amb.Righe("SELECT CodDip, Giorno, Causale, Ore FROM AssenzeGiorni ORDER BY CodDip, Giorno").Cast(Of DataRow) _
                             .Select(Function(r) r(0).ToString & " " & r(1).ToString).ToArray)
                Assert.Equal(6, amb.Righe("SELECT * FROM AssenzeGiorni WHERE Causale = 'Ferie' AND Ore = 8 AND Anno = 2024 AND Mese = 3").Count)
                ' The month's timecards were created and carry the absence on those days.
                Assert.Equal(62, amb.Righe("SELECT * FROM Cartellino WHERE Anno = 2024 AND Mese = 3").Count)
                Assert.Equal({"7", "8", "11"}, amb.Righe("SELECT Giorno FROM Cartellino WHERE CodDip = 2 AND Assenza1 = 'Ferie' AND OreAss1 = 8 ORDER BY Giorno").Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray)

                ' A second insert on the same days replaces the absence instead of adding one.
                multipla.ComboBox1.Text = "Ferie"
                multipla.TextBox1.Text = "4"
                multipla.Button1.PerformClick()
                ' There are still six rows, all now at 4 hours, so each employee and day keeps a
                ' single AssenzeGiorni row.
                Assert.Equal(6, amb.Righe("SELECT * FROM AssenzeGiorni WHERE Ore = 4").Count)
                Assert.Equal(6, amb.Righe("SELECT * FROM AssenzeGiorni").Count)
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RicalcolaTuttiICartelliniScriveIlMeseDiOgniLavoratore()
        Using amb As New Ambiente()
            Try
                Dim principale = amb.Principale()
                Anagrafica(amb)
                principale.pivaSel = "01234567890"
                ' Year and month are set on the main window, and tab 0 is selected and its events
                ' processed before Button9 is clicked.
                principale.ComboBox2.Text = "2024"
                principale.ComboBox3.Text = "03"
                principale.TabControl1.SelectedIndex = 0
                Application.DoEvents()
                principale.Button9.PerformClick()
                ' Button9 covers both employees: 2 × 31 Cartellino rows, Presenze for each and one
                ' Incongruenze row each. cartelapert is false when it ends.
                Assert.Equal(62, amb.Righe("SELECT * FROM Cartellino").Count)
                Assert.Equal({"1", "2"}, amb.Righe("SELECT DISTINCT CodDip FROM Presenze WHERE Anno = 2024 AND Mese = 3 ORDER BY CodDip").Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray)
                Assert.Equal(2, amb.Righe("SELECT * FROM Incongruenze").Count)
                Assert.False(principale.cartelapert)
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub InviaPerEmailPassaAForm41IlCartellinoInHtml()
        Using amb As New Ambiente()
            ' The page is written to Application.StartupPath under a name carrying month and year.
            ' Finally deletes it whether or not the test passes.
            Dim pagina = Path.Combine(Application.StartupPath, "Cartellino 03-2024.html")
            Try
                Dim cartellino = Apri(amb)
                cartellino.DataGridView1.Rows(5).Cells("Assenza1").Value = "Ferie"
                cartellino.Button6.PerformClick()
                ' The Ferie set in grid row 5 appears as a table cell in the saved page.
                Assert.Contains("<td>Ferie</td>", File.ReadAllText(pagina))
                ' Without e-mail settings Form41 says so and closes.
                Assert.Contains("Modificare Le impostazioni relative all'invio della mail.", amb.Messaggi)
            Finally
                File.Delete(pagina)
                RiPre.My.MyProject.Forms.Form41 = Nothing
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub IlLavoratoreSceltoNellElencoRiempieECaricaIlCartellino()
        Using amb As New Ambiente()
            Try
                Dim principale = amb.Principale()
                Anagrafica(amb)
                principale.pivaSel = "01234567890"
                Dim cartellino = RiPre.My.MyProject.Forms.Form10
                cartellino.Show()
                cartellino.ComboBox4.Text = "03"
                cartellino.ComboBox5.Text = "2024"
                cartellino.Button1.PerformClick()
                Dim elenco = RiPre.My.MyProject.Forms.Form8
                ' Button1 opens Form8, whose TextBox6 reads '1'. The worker is found by the
                ' surname in cell 1, so the test does not depend on row order.
                Assert.Equal("1", elenco.TextBox6.Text)
                Dim riga = elenco.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value.ToString = "Verdi")
                DoppioClic(elenco.DataGridView1, riga.Index)
                Application.DoEvents()
                Assert.False(elenco.Visible)
                ' The double-click hides Form8 and copies ID 2, surname, name and schedule code 1
                ' into Form10. It then loads March, creating that employee's 31 rows.
                Assert.Equal({"2", "Verdi", "Luca", "1"}, {cartellino.TextBox17.Text, cartellino.TextBox13.Text, cartellino.TextBox12.Text, cartellino.TextBox18.Text})
                Assert.Equal(31, cartellino.DataGridView1.Rows.Count)
                Assert.Equal(31, amb.Righe("SELECT * FROM Cartellino WHERE CodDip = 2 AND Anno = 2024 AND Mese = 3").Count)
            Finally
                RiPre.My.MyProject.Forms.Form8 = Nothing
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ModificaTotaliAttualiSalvaIlNuovoTotaleDiUnMeseConCartellini()
        Using amb As New Ambiente()
            Try
                Dim cartellino = Apri(amb)
                ' Every absence gets TotMese 'si' before the month with 8 Ferie hours on day 6 is
                ' saved.
                amb.Esegui("UPDATE Assenze SET TotMese = 'si'")
                cartellino.DataGridView1.Rows(5).Cells("Assenza1").Value = "Ferie"
                cartellino.DataGridView1.Rows(5).Cells("OreAss1").Value = 8
                cartellino.Button3.PerformClick()
                RiPre.My.MyProject.Forms.Form1.ComboBox2.Text = "2024"
                Dim totali = RiPre.My.MyProject.Forms.Form86
                totali.Show()
                ' ComboBox1 names the employee as surname, name, a dash and the ID. ComboBox2 is
                ' the month without a leading zero.
                totali.ComboBox1.Text = "Bianchi Anna-1"
                totali.ComboBox2.Text = "3"
                totali.ComboBox3.Text = "Ferie"
                totali.TextBox1.Text = "40"
                totali.Button1.PerformClick()
                Assert.Contains("Dato modificato", amb.Messaggi)
                ' 40 left now plus the 8 hours the month used: 48 available from the year's start.
                Assert.Equal("48", amb.Righe("SELECT TotDisponibile FROM TotDisponibili WHERE CodDip = '1' AND Descrizione = 'Ferie' AND Anno = '2024'")(0)(0).ToString)
            Finally
                amb.Risposta = DialogResult.No
                RiPre.My.MyProject.Forms.Form86 = Nothing
                Chiudi()
            End Try
        End Using
    End Sub

End Class
