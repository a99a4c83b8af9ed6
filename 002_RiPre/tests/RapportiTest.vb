''' <summary>
''' The report windows reached from the program: each shows the data made here and hands its grid
''' to SampleForm.
''' </summary>
Public Class RapportiTest

    ''' <summary>
    ''' The main window on the test database with company IT1 (Rossi Mario, ID 1) selected and
    ''' January 2026.
    ''' </summary>
    Private Shared Function Principale(ByVal amb As Ambiente) As RiPre.Form1
        ' Fresh windows even when an earlier test stopped before closing its own.
        With RiPre.My.MyProject.Forms
            .Form26 = Nothing : .Form70 = Nothing : .Form76 = Nothing : .Form78 = Nothing : .Form92 = Nothing : .Form95 = Nothing : .SampleForm = Nothing
        End With
        ' The company's PartitaIva IT1 is the Azienda of employee 1, and CodRilVir 100001 is what
        ' Form78 later shows as Codice; every timecard written by Giorno uses CodDip 1.
        amb.Esegui("INSERT INTO Aziende (PartitaIva, Denominazione) VALUES ('IT1', 'Ditta Prova');" &
                   "INSERT INTO Dipendenti (ID, Cognome, Nome, Azienda, CodRilVir) VALUES (1, 'Rossi', 'Mario', 'IT1', '100001')")
        Dim f1 = RiPre.My.MyProject.Forms.Form1
        f1.Show()
        Application.DoEvents()
        ' The report windows work on the company, year and month set here; Form76's year box, for
        ' instance, reads 2026 once it is shown.
        f1.ComboBox1.Text = "Ditta Prova"
        f1.ComboBox2.Text = "2026"
        f1.ComboBox3.Text = "01"
        Return f1
    End Function

    ''' <summary>
    ''' Writes one timecard day for employee 1, always 08:00 to 12:00 with no absences. The hour
    ''' arguments go into the SQL unquoted as numbers, while site and note are quoted into Loc1 and
    ''' Note. For example, Giorno(amb, 2026, 1, 5, "8", "1", "Sede A", "") stores 8 ordinary hours
    ''' and 1 overtime hour at Sede A on 5 January.
    ''' </summary>
    Private Shared Sub Giorno(ByVal amb As Ambiente, ByVal anno As Integer, ByVal mese As Integer, ByVal giorno As Integer, ByVal ordinarie As String, ByVal straordinarie As String, ByVal sede As String, ByVal note As String)
        amb.Esegui("INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, entrata1, uscita1, Ordinarie, Straordinarie, Assenza1, OreAss1, Assenza2, OreAss2, Loc1, Loc2, Loc3, Note) VALUES (1, " &
                   anno & ", " & mese & ", " & giorno & ", '08:00:00', '12:00:00', " & ordinarie & ", " & straordinarie & ", '', 0, '', 0, '" & sede & "', '', '', '" & note & "')")
    End Sub

    ''' <summary>
    ''' Turns each grid row into its cell values joined by "|", with Convert.ToString giving "" for
    ''' empty cells, so a whole grid compares as a list of strings such as "1|Rossi Mario|2026|01".
    ''' </summary>
    Private Shared Function Righe(ByVal griglia As DataGridView) As List(Of String)
        Return griglia.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))).ToList()
    End Function

    ''' <summary>
    ''' Checks that the print button opened SampleForm and copied the grid row for row and cell for
    ''' cell. It then drops SampleForm's default instance so the next check gets a new window.
    ''' </summary>
    Private Shared Sub AlloStampaCome(ByVal griglia As DataGridView)
        Dim sf = RiPre.My.MyProject.Forms.SampleForm
        Assert.True(sf.Visible)
        Assert.Equal(Righe(griglia), Righe(sf.dataGridView))
        RiPre.My.MyProject.Forms.SampleForm = Nothing
    End Sub

    <Fact>
    Public Sub Form26TotalizzaLeOreDegliImpiantiELePassaAllaStampa()
        Using amb As New Ambiente()
            Principale(amb)
            ' The tables Form1 creates for the "Impianti" option.
            amb.Esegui("CREATE TABLE [ImpiantiOrari] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL, [Impianto] vARCHAR(3) NOT NULL, [CodDip] vARCHAR(10) NOT NULL, [Nome] vARCHAR(30) NULL, [Giorno] vARCHAR(2) NOT NULL, [Mese] vARCHAR(2) NOT NULL, [Anno] vARCHAR(4) NOT NULL, [entrata] vARCHAR(4) NULL, [uscita] vARCHAR(4) NULL, [OreLavorate] vARCHAR(4) NULL);" &
                       "CREATE TABLE [ImpiantiTotali] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL, [Impianto] vARCHAR(3) NOT NULL, [CodDip] vARCHAR(10) NOT NULL, [Nome] vARCHAR(30) NULL, [Mese] vARCHAR(2) NOT NULL, [Anno] vARCHAR(4) NOT NULL, [TotaleOre] vARCHAR(5) NULL);" &
                       "INSERT INTO Impianti (Codice, Descrizione) VALUES ('A01', 'Piscina');" &
                       "INSERT INTO ImpiantiOrari (Impianto, CodDip, Nome, Giorno, Mese, Anno, OreLavorate) VALUES ('A01', '1', 'Rossi Mario', '5', '01', '2026', '07:45');" &
                       "INSERT INTO ImpiantiOrari (Impianto, CodDip, Nome, Giorno, Mese, Anno, OreLavorate) VALUES ('A01', '1', 'Rossi Mario', '6', '01', '2026', '03:30')")
            Dim f = RiPre.My.MyProject.Forms.Form26
            f.Show()
            Application.DoEvents()
            ' The two days, 07:45 and 03:30, add up to 11:15 in a single row per plant, employee
            ' and month, with its cells in the order of the ImpiantiTotali columns.
            Assert.Equal({"1|A01|1|Rossi Mario|01|2026|11:15"}, Righe(f.DataGridView1))
            f.Button2.PerformClick()
            AlloStampaCome(f.DataGridView1)
            ' Dropping the default instance makes the next use of My.Forms.Form26 build a new
            ' window.
            RiPre.My.MyProject.Forms.Form26 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub Form70DaUnaRigaPerLavoratoreConLeOreDiOgniSede()
        Using amb As New Ambiente()
            Principale(amb)
            Dim f = RiPre.My.MyProject.Forms.Form70
            f.Show()
            ' No timecard has a site yet: no site columns, and the report still runs.
            Giorno(amb, 2026, 1, 8, "4", "0", "", "")
            f.Button1.PerformClick()
            ' With no site on any timecard, the row holds only code, name, year and month.
            Assert.Equal({"1|Rossi Mario|2026|01"}, Righe(f.DataGridView1))
            amb.Esegui("DELETE FROM Cartellino")
            Giorno(amb, 2026, 1, 5, "8", "1", "Sede A", "")
            Giorno(amb, 2026, 1, 6, "6", "0", "Sede B", "")
            Giorno(amb, 2026, 1, 7, "2", "0", "Sede A", "")
            Giorno(amb, 2026, 2, 2, "5", "0", "Sede B", "")
            f.Button1.PerformClick()
            ' Sede A sums ordinary and overtime hours of days 5 and 7 (8 + 1 + 2 = 11), and Sede B
            ' takes only day 6 (6); the February day is left out. Site columns start at index 4,
            ' headed by the site name upper-cased without spaces.
            Assert.Equal({"1|Rossi Mario|2026|01|11|6"}, Righe(f.DataGridView1))
            Assert.Equal("SEDEA", f.DataGridView1.Columns(4).HeaderText)
            f.Button2.PerformClick()
            AlloStampaCome(f.DataGridView1)
            RiPre.My.MyProject.Forms.Form70 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub Form76RiassumeLeEccedenzeDelMeseELePassaAllaStampa()
        Using amb As New Ambiente()
            Principale(amb)
            Giorno(amb, 2026, 1, 5, "8", "2", "", "")
            Giorno(amb, 2026, 1, 6, "8", "0", "", "")
            amb.Esegui("INSERT INTO Eccedenze (CodDip, CognomeNome, Anno, Mese, Giorno, OreEccedenze) VALUES (1, 'Rossi Mario', 2026, 1, 5, '2')")
            Dim f = RiPre.My.MyProject.Forms.Form76
            f.Show()
            Assert.Equal("2026", f.ComboBox2.Text)
            f.Button1.PerformClick()
            Dim riga = f.DataGridView1.Rows.Cast(Of DataGridViewRow)().Single()
            Assert.Equal("Rossi Mario", riga.Cells(2).Value)
            ' The name is in column 2 and day 5's excess is in column 9, so day 1 sits in column 5
            ' and the days run to column 35, just before the four totals.
            Assert.Equal("2", riga.Cells(9).Value)
            ' Excess 2, ordinary 16, overtime 2 - 2, total 18.
            Assert.Equal({"2", "16", "0", "18"}, {riga.Cells(36).Value, riga.Cells(37).Value, riga.Cells(38).Value, riga.Cells(39).Value})
            f.Button2.PerformClick()
            ' The print window's title names the report.
            Assert.Equal("Eccedenze", RiPre.My.MyProject.Forms.SampleForm.TextBox2.Text)
            AlloStampaCome(f.DataGridView1)
            RiPre.My.MyProject.Forms.Form76 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub Form78ElencaIGiorniDelPeriodoDallaDataIniziale()
        Using amb As New Ambiente()
            Principale(amb)
            Giorno(amb, 2026, 1, 3, "4", "0", "", "")
            Giorno(amb, 2026, 1, 5, "4", "0", "", "Nota")
            Giorno(amb, 2026, 1, 6, "4", "0", "", "")
            Giorno(amb, 2026, 1, 7, "4", "0", "", "")
            Dim f = RiPre.My.MyProject.Forms.Form78
            f.Show()
            ' Dates are typed as day/month/year.
            f.MaskedTextBox3.Text = "05/01/2026"
            f.MaskedTextBox4.Text = "06/01/2026"
            f.Button11.PerformClick()
            ' Day 3 is before the start day, day 7 after the end.
            Assert.Equal({"5", "6"}, f.DataGridView7.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("Giorno").Value))
            ' Codice is the employee's CodRilVir, not the ID.
            Assert.Equal("100001", f.DataGridView7.Rows(0).Cells("Codice").Value)
            Assert.Equal("Nota", f.DataGridView7.Rows(0).Cells("Note").Value)
            f.Button1.PerformClick()
            Assert.Equal("Dati Periodo 05/01/2026 06/01/2026", RiPre.My.MyProject.Forms.SampleForm.TextBox2.Text)
            AlloStampaCome(f.DataGridView7)
            ' A period with no timecards empties the list.
            f.MaskedTextBox3.Text = "01/02/2026"
            f.MaskedTextBox4.Text = "02/02/2026"
            f.Button11.PerformClick()
            Assert.Equal(0, f.DataGridView7.Rows.Count)
            RiPre.My.MyProject.Forms.Form78 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub Form78FiltratoPerSedeFinisceAncheAGennaioDellAnnoDopo()
        Using amb As New Ambiente()
            Dim f1 = Principale(amb)
            Giorno(amb, 2025, 12, 30, "4", "0", "Sede A", "")
            Giorno(amb, 2026, 1, 2, "4", "0", "Sede A", "")
            Giorno(amb, 2026, 1, 2, "4", "0", "Sede B", "")
            Giorno(amb, 2026, 1, 3, "4", "0", "Sede A", "")
            f1.ComboBox10.Items.Add("Sede A")
            Dim f = RiPre.My.MyProject.Forms.Form78
            f.Show()
            f.ComboBox10.Text = "Sede A"
            f.MaskedTextBox3.Text = "30/12/2025"
            f.MaskedTextBox4.Text = "02/01/2026"
            f.Button11.PerformClick()
            ' 30 December 2025 counts even though the period ends in 2026. The Sede B row of 2
            ' January is dropped by the filter, and 3 January lies after the end. Mese is shown as
            ' 1, not 01.
            Assert.Equal({"2025|12|30|Sede A", "2026|1|2|Sede A"},
                         f.DataGridView7.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("Anno").Value & "|" & r.Cells("Mese").Value & "|" & r.Cells("Giorno").Value & "|" & r.Cells("Sede1").Value))
            RiPre.My.MyProject.Forms.Form78 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub Form92SommaLaBancaOreDelMeseELaPassaAllaStampa()
        Using amb As New Ambiente()
            Principale(amb)
            Giorno(amb, 2026, 1, 5, "8", "0", "", "Banca Ore:2")
            Giorno(amb, 2026, 1, 6, "8", "0", "", "Banca Ore:1.5")
            Giorno(amb, 2026, 1, 7, "8", "0", "", "")
            Dim f = RiPre.My.MyProject.Forms.Form92
            f.Show()
            f.Button1.PerformClick()
            ' The numbers after "Banca Ore:" in the notes add up, 2 + 1.5 = 3.5, shown with a
            ' decimal comma; the day without a note adds nothing.
            Assert.Equal({"Rossi|Mario|2026|01|3,5"}, Righe(f.DataGridView1))
            f.Button2.PerformClick()
            AlloStampaCome(f.DataGridView1)
            RiPre.My.MyProject.Forms.Form92 = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub Form95ElencaESalvaLeCategorieDelleScadenze()
        Using amb As New Ambiente()
            Principale(amb)
            amb.Esegui("INSERT INTO CategorieScadenze (Categoria) VALUES ('Visita medica')")
            Dim f = RiPre.My.MyProject.Forms.Form95
            f.Show()
            Assert.Equal({"1|Visita medica"}, Righe(f.DataGridView1))
            f.TextBox2.Text = "Corso sicurezza"
            f.Button3.PerformClick()
            ' The new category takes ID 2, and the list shows the newest first.
            Assert.Equal({"2|Corso sicurezza", "1|Visita medica"}, Righe(f.DataGridView1))
            ' A save the database refuses is shown, not passed over.
            amb.Esegui("CREATE TRIGGER blocca BEFORE INSERT ON CategorieScadenze BEGIN SELECT RAISE(ABORT, 'bloccato'); END")
            f.TextBox2.Text = "Formazione"
            f.Button3.PerformClick()
            ' The refused insert shows a message starting with "errore " among those collected in
            ' amb.Messaggi.
            Assert.Contains(amb.Messaggi, Function(m) m.StartsWith("errore "))
            RiPre.My.MyProject.Forms.Form95 = Nothing
        End Using
    End Sub

End Class
