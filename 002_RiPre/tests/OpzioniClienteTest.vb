''' <summary>
''' Customer-option windows, part 2: with the option in Op.txt the main window starts, its
''' Opzionale menu opens the window, and the window shows or stores what the timecards made here
''' hold (March 2024: the 1st is a Friday).
''' </summary>
Public Class OpzioniClienteTest

    ''' <summary>
    ''' Op.txt sits beside the running executable, where ControllaOpzioni looks for the customer
    ''' option; every test deletes it again through Chiudi in its Finally block, so one test's
    ''' option never reaches the next test.
    ''' </summary>
    Private Shared ReadOnly FileOpzione As String = Path.Combine(Application.StartupPath, "Op.txt")

    ''' <summary>
    ''' Writes the option where ControllaOpzioni reads it and starts the main window on the test
    ''' database, with one company "Alfa" (IT1) selected; its employee Rossi Mario (ID 1, schedule
    ''' 1: 08:00-12:00 and 14:00-18:00 Monday to Friday) and Bianchi Anna (ID 2) of another company.
    ''' </summary>
    Private Shared Function Avvia(ByVal amb As Ambiente, ByVal opzione As String) As RiPre.Form1
        ' The option is written as one line ended by CRLF, and it is written before the main
        ' window is created, because the main window starts with whatever Op.txt holds.
        File.WriteAllText(FileOpzione, opzione & vbCrLf)
        ' The second company, IT2, exists only so that its employee can show that each window
        ' keeps to the selected company IT1.
        amb.Esegui("INSERT INTO Aziende (PartitaIva, Denominazione) VALUES ('IT1', 'Alfa'), ('IT2', 'Beta')")
        ' Saturday and Sunday carry empty flags, so for schedule 1 the 2nd and 3rd of March 2024
        ' are rest days; tests that put hours on the 2nd expect them to be ignored.
        amb.Esegui("INSERT INTO OrariLavoro (ID, inizio1, fine1, inizio2, fine2, Lu, Ma, Me, Gi, Ve, Sa, Do) VALUES (1, '08:00', '12:00', '14:00', '18:00', 'x', 'x', 'x', 'x', 'x', '', '')")
        amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Qualifica, Assunzione, Dimissione, CodiceOrario, Azienda) VALUES " _
            & "(1, 'Rossi', 'Mario', 'Operaio', '2020-01-01', '2199-12-31', 1, 'IT1'), (2, 'Bianchi', 'Anna', 'Operaio', '2020-01-01', '2199-12-31', 1, 'IT2')")
        ' Both ComboBox1's text and pivaSel are set, so the company name and its VAT code agree;
        ' ComboBox2 and ComboBox3 then choose year 2024 and month 03.
        Dim principale = amb.Principale()
        principale.ComboBox1.Text = "Alfa"
        principale.pivaSel = "IT1"
        principale.ComboBox2.Text = "2024"
        principale.ComboBox3.Text = "03"
        ' DoEvents runs the events queued by these assignments before a test clicks any menu.
        Application.DoEvents()
        Return principale
    End Function

    ''' <summary>
    ''' One timecard day: (CodDip, Giorno, entrata1, entrata2, Ordinarie, TipoStraord,
    ''' Straordinarie, Assenza1, OreAss1, Assenza2, OreAss2) in March 2024.
    ''' </summary>
    Private Shared Sub Giorno(ByVal amb As Ambiente, ByVal coddip As Integer, ByVal g As Integer, ByVal entrata1 As String, ByVal entrata2 As String,
                              ByVal ordinarie As String, ByVal tipo As String, ByVal straord As String,
                              ByVal ass1 As String, ByVal ore1 As String, ByVal ass2 As String, ByVal ore2 As String)
        ' Exits are fixed at 12:00 and 18:00, and the third pair and GiornoSet stay empty. The
        ' hour arguments are spliced in unquoted, so they must be SQL numbers with a dot, such as
        ' 1.5. The text arguments are quoted and must contain no apostrophe.
        amb.Esegui("INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, GiornoSet, entrata1, uscita1, entrata2, uscita2, entrata3, uscita3, Ordinarie, TipoStraord, Straordinarie, Assenza1, OreAss1, Assenza2, OreAss2) " _
            & "VALUES (" & coddip & ", 2024, 3, " & g & ", '', '" & entrata1 & "', '12:00', '" & entrata2 & "', '18:00', '', '', " & ordinarie & ", '" & tipo & "', " & straord & ", '" & ass1 & "', " & ore1 & ", '" & ass2 & "', " & ore2 & ")")
    End Sub

    Private Shared Sub Chiudi()
        File.Delete(FileOpzione)
    End Sub

    <Fact>
    Public Sub CapaciOreCompensateDaiGiorniRipCompMenoIRiposiPresi()
        Using amb As New Ambiente()
            Try
                Dim principale = Avvia(amb, "capaci")
                ' The expected balance is 2 + 1.5 = 3.5 from the two RipComp days, minus the 1
                ' hour of Riposo Compensativo on the 7th, which gives 2,5. The 3 hours on the 6th
                ' have no RipComp type, and the 5 hours on the 4th belong to the IT2 employee, so
                ' neither of them counts.
                Giorno(amb, 1, 4, "08:00", "14:00", "8", "RipComp", "2", "", "0", "", "0")
                Giorno(amb, 1, 5, "08:00", "14:00", "8", "RipComp", "1.5", "", "0", "", "0")
                Giorno(amb, 1, 6, "08:00", "14:00", "8", "", "3", "", "0", "", "0")
                Giorno(amb, 1, 7, "08:00", "", "4", "", "0", "Riposo Compensativo", "1", "", "0")
                Giorno(amb, 2, 4, "08:00", "14:00", "8", "RipComp", "5", "", "0", "", "0")
                principale.Opzionale2ToolStripMenuItem.PerformClick()
                Dim finestra = RiPre.My.MyProject.Forms.Form55
                Assert.True(finestra.Visible)
                ' Clicking twice must still leave a single row for the employee and month, so a
                ' rerun replaces the month's balance instead of adding a second row.
                finestra.Button1.PerformClick()
                finestra.Button1.PerformClick()
                Dim righe = amb.Righe("SELECT Codice, Nominativo, Anno, Mese, Saldo FROM OreCompensate")
                Assert.Equal(1, righe.Count)
                ' The balance comes back as the text 2,5 with a decimal comma, although the hours
                ' went into the SQL as 2 and 1.5.
                Assert.Equal({"1", "Rossi Mario", "2024", "3", "2,5"}, righe(0).ItemArray.Select(Function(v) v.ToString).ToArray())
                Assert.Equal(1, finestra.DataGridView1.RowCount)
                ' No message may have been raised along the way.
                Assert.Empty(amb.Messaggi)
                ' Assigning Nothing to a My.Forms property disposes its default instance, so the
                ' next use gets a fresh Form55.
                RiPre.My.MyProject.Forms.Form55 = Nothing
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CapaciSbilancioMensileControLOrarioDiLavoro()
        Using amb As New Ambiente()
            Try
                Dim principale = Avvia(amb, "capaci")
                ' Against 8 hours per weekday, the expected -2 comes from the 4th (6 worked + 1
                ' Ferie = 7) and the 5th (7 ordinary hours, where the 2 overtime hours do not fill
                ' the gap). The 1st is even, and the Saturday 2nd is off the schedule, so it adds
                ' nothing.
                Giorno(amb, 1, 1, "08:00", "14:00", "8", "", "0", "", "0", "", "0")
                Giorno(amb, 1, 2, "08:00", "", "0", "", "4", "", "0", "", "0")
                Giorno(amb, 1, 4, "08:00", "14:00", "6", "", "0", "Ferie", "1", "", "0")
                Giorno(amb, 1, 5, "08:00", "14:00", "7", "", "2", "", "0", "", "0")
                principale.Opzionale3ToolStripMenuItem.PerformClick()
                Dim finestra = RiPre.My.MyProject.Forms.Form56
                finestra.Button1.PerformClick()
                Assert.Equal("-2", amb.Righe("SELECT Saldo FROM OreSbilancio WHERE Codice = '1' AND Anno = 2024 AND Mese = 3")(0)(0))
                Assert.Equal(1, finestra.DataGridView1.RowCount)
                RiPre.My.MyProject.Forms.Form56 = Nothing
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CapaciAssenzeDaGiustificareSonoQuelleSenzaCausaNota()
        Using amb As New Ambiente()
            Try
                amb.Esegui("INSERT INTO Assenze (ID, Descrizione) VALUES ('Fe', 'Ferie')")
                Dim principale = Avvia(amb, "capaci")
                ' Causes are matched by description. The 8 Ferie hours on the 4th and the 1.5 on
                ' the 6th are justified. The 2 hours with no cause on the 5th and the 1.5 under
                ' the unknown Boh on the 6th make the 3,5 checked below.
                Giorno(amb, 1, 4, "", "", "0", "", "0", "Ferie", "8", "", "0")
                Giorno(amb, 1, 5, "08:00", "14:00", "6", "", "0", "", "2", "", "0")
                Giorno(amb, 1, 6, "08:00", "14:00", "5", "", "0", "Ferie", "1.5", "Boh", "1.5")
                principale.Opzionale4ToolStripMenuItem.PerformClick()
                Dim finestra = RiPre.My.MyProject.Forms.Form57
                finestra.Button1.PerformClick()
                Dim righe = amb.Righe("SELECT Codice, Saldo FROM AssenzeDaGiustificare WHERE Anno = 2024 AND Mese = 3")
                Assert.Equal(1, righe.Count)
                Assert.Equal("3,5", righe(0)(1))
                Assert.Equal(1, finestra.DataGridView1.RowCount)
                RiPre.My.MyProject.Forms.Form57 = Nothing
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TelvatraDatiCostiSalvatiUnaRigaPerDipendente()
        Using amb As New Ambiente()
            Try
                Dim principale = Avvia(amb, "telvatra")
                principale.Opzionale2ToolStripMenuItem.PerformClick()
                Dim finestra = RiPre.My.MyProject.Forms.Form67
                ' Only the IT1 employee is offered, so the employee of IT2 is missing from the
                ' list.
                Assert.Equal({"Rossi Mario"}, finestra.ComboBox1.Items.Cast(Of String)().ToArray())
                finestra.ComboBox1.SelectedIndex = 0
                ' Saving the same employee twice, first with 1800 and then with 2000, must leave
                ' one row carrying 2000, so a save replaces that employee's costs. TextBox4's 1,5
                ' is typed with a decimal comma and must be stored as 1.5.
                For Each lordo In {"1800", "2000"}
                    finestra.TextBox1.Text = lordo
                    finestra.TextBox2.Text = "400"
                    finestra.TextBox3.Text = "160"
                    finestra.TextBox4.Text = "1,5"
                    finestra.Button1.PerformClick()
                Next
                Dim righe = amb.Righe("SELECT Nominativo, CostoLordoDipendente, MoltiplicatoreStraordinari FROM CostiDipendente")
                Assert.Equal(1, righe.Count)
                Assert.Equal("Rossi Mario", righe(0)(0))
                Assert.Equal(2000.0, CDbl(righe(0)(1)))
                Assert.Equal(1.5, CDbl(righe(0)(2)))
                ' A gross cost that is not a number raises exactly one message and leaves the
                ' stored 2000 untouched.
                finestra.TextBox1.Text = "molto"
                finestra.Button1.PerformClick()
                Assert.Single(amb.Messaggi)
                Assert.Equal(2000.0, CDbl(amb.Righe("SELECT CostoLordoDipendente FROM CostiDipendente")(0)(0)))
                RiPre.My.MyProject.Forms.Form67 = Nothing
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TelvatraRiepilogoCostiDalleOreDelMese()
        Using amb As New Ambiente()
            Try
                Dim principale = Avvia(amb, "telvatra")
                amb.Esegui("UPDATE Dipendenti SET Sede = 'Milano' WHERE ID = 1")
                ' With 2000 gross plus 400 other costs over 160 contract hours, the hourly cost is
                ' 2400 / 160 = 15.
                amb.Esegui("INSERT INTO CostiDipendente (Nominativo, CostoLordoDipendente, CostoVarioDipendente, OreContrattualiDipendente, MoltiplicatoreStraordinari) VALUES ('Rossi Mario', 2000, 400, 160, 1.5)")
                ' On the 4th this gives 8 × 15 = 120 for ordinary hours and 2 × 15 × 1.5 = 45 for
                ' overtime, 165 in all. On the 5th the 4 worked hours give 60, and the 4 Ferie
                ' hours add no cost.
                Giorno(amb, 1, 4, "08:00", "14:00", "8", "", "2", "", "0", "", "0")
                Giorno(amb, 1, 5, "08:00", "", "4", "", "0", "Ferie", "4", "", "0")
                principale.Opzionale3ToolStripMenuItem.PerformClick()
                Dim finestra = RiPre.My.MyProject.Forms.Form68
                finestra.Button1.PerformClick()
                Dim righe = amb.Righe("SELECT Giorno, CodDip, Nominativo, Sede, Ordinarie, Straordinarie, CostoOreOrdinarie, CostoOreStraordinarie, CostoTot FROM RiepilogoCostiDipendente WHERE Anno = 2024 AND Mese = 3 ORDER BY Giorno")
                Assert.Equal(2, righe.Count)
                Assert.Equal({"4", "1", "Rossi Mario", "Milano"}, righe(0).ItemArray.Take(4).Select(Function(v) v.ToString).ToArray())
                Assert.Equal({8.0, 2.0, 120.0, 45.0, 165.0}, righe(0).ItemArray.Skip(4).Select(Function(v) CDbl(v)).ToArray())
                Assert.Equal(60.0, CDbl(righe(1)(8)))
                Assert.Equal(2, finestra.DataGridView1.RowCount)
                RiPre.My.MyProject.Forms.Form68 = Nothing
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub WelleromessinaReportDelleAssenzeScelteInForm60()
        Using amb As New Ambiente()
            Try
                amb.Esegui("INSERT INTO Assenze (ID, Descrizione) VALUES ('Fe', 'Ferie'), ('Ma', 'Malattia'), ('Pe', 'Permesso')")
                Dim principale = Avvia(amb, "welleromessina")
                Giorno(amb, 1, 4, "", "", "0", "", "0", "Ferie", "8", "", "0")
                ' The 5th carries two causes, Permesso in the first slot and Malattia in the
                ' second, so the report must read both slots. The IT2 employee's Ferie on the 4th
                ' must stay out.
                Giorno(amb, 1, 5, "08:00", "", "4", "", "0", "Permesso", "2", "Malattia", "2")
                Giorno(amb, 1, 6, "08:00", "", "4", "", "0", "Permesso", "4", "", "0")
                Giorno(amb, 2, 4, "", "", "0", "", "0", "Ferie", "8", "", "0")
                principale.Opzionale1ToolStripMenuItem.PerformClick()
                Dim finestra = RiPre.My.MyProject.Forms.Form59
                ' Button1 opens Form60, the list of causes, as its default instance; DoEvents runs
                ' its pending events before its rows are touched.
                finestra.Button1.PerformClick()
                Dim scelta = RiPre.My.MyProject.Forms.Form60
                Application.DoEvents()
                ' The selection is cleared first so that only the rows whose description in
                ' Cells(1) is Ferie or Malattia end up selected.
                scelta.DataGridView1.ClearSelection()
                For Each riga As DataGridViewRow In scelta.DataGridView1.Rows
                    If riga.Cells(1).Value.ToString = "Ferie" Or riga.Cells(1).Value.ToString = "Malattia" Then riga.Selected = True
                Next
                ' Button4 passes the chosen descriptions back into Form59.TextBox1 as
                ' comma-separated text. The check drops empty parts and sorts the rest, so neither
                ' a trailing comma nor the order of selection matters.
                scelta.Button4.PerformClick()
                Assert.Equal({"Ferie", "Malattia"}, finestra.TextBox1.Text.Split(","c).Where(Function(t) t <> "").OrderBy(Function(t) t).ToArray())
                ' Only the 4th's Ferie 8 and the 5th's Malattia 2 match the chosen causes, which
                ' gives two rows of name, day, cause and hours; no Permesso hours appear.
                finestra.Button2.PerformClick()
                Dim g = finestra.DataGridView1
                Assert.Equal(2, g.RowCount)
                Assert.Equal({"Rossi Mario", "4", "Ferie", "8"}, Enumerable.Range(0, 4).Select(Function(c) g.Rows(0).Cells(c).Value.ToString).ToArray())
                Assert.Equal({"Rossi Mario", "5", "Malattia", "2"}, Enumerable.Range(0, 4).Select(Function(c) g.Rows(1).Cells(c).Value.ToString).ToArray())
                RiPre.My.MyProject.Forms.Form59 = Nothing
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BritenixRitardiOltreLaTolleranzaNeiGiorniDiLavoro()
        Using amb As New Ambiente()
            Try
                Dim principale = Avvia(amb, "Britenix")
                ' The shifts start at 08:00 and 14:00. On the 1st the morning arrival is 10
                ' minutes late. The Saturday 2nd is off the schedule and gives no row. On the 4th
                ' the 07:55 arrival is early rather than late, and 14:20 is 20 minutes late.
                Giorno(amb, 1, 1, "08:10", "14:00", "8", "", "0", "", "0", "", "0")
                Giorno(amb, 1, 2, "09:00", "", "0", "", "3", "", "0", "", "0")
                Giorno(amb, 1, 4, "07:55", "14:20", "8", "", "0", "", "0", "", "0")
                principale.Opzionale2ToolStripMenuItem.PerformClick()
                Dim g = RiPre.My.MyProject.Forms.Form44.DataGridView1
                Assert.Equal(2, g.RowCount)
                ' The columns are name, day, scheduled start, punched time and minutes late.
                Assert.Equal({"Rossi Mario", "1", "08:00", "08:10", "10"}, Enumerable.Range(0, 5).Select(Function(c) g.Rows(0).Cells(c).Value.ToString).ToArray())
                Assert.Equal({"Rossi Mario", "4", "14:00", "14:20", "20"}, Enumerable.Range(0, 5).Select(Function(c) g.Rows(1).Cells(c).Value.ToString).ToArray())
                ' With the tolerance raised to 15 and the grid rebuilt by aggiorna, only the
                ' 20-minute delay is still over it; at the starting tolerance both the 10 and the
                ' 20 minutes were shown.
                principale.TolleranzaRitardo = 15
                RiPre.My.MyProject.Forms.Form44.aggiorna()
                Assert.Equal(1, g.RowCount)
                RiPre.My.MyProject.Forms.Form44 = Nothing
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The day's hours: Britenix takes its 30 minutes off a worked day but not off a day with no
    ''' punches, which stays at zero instead of wrapping to 23.5 hours; under welleromalta an exit
    ''' at 24:00 counts up to midnight, less the lunch hour.
    ''' </summary>
    <Fact>
    Public Sub GiornoSenzaTimbratureEUscitaAMezzanotte()
        Using amb As New Ambiente()
            Try
                Dim principale = Avvia(amb, "Britenix")
                ' Empty punches are passed as the masked-box text of two blanks and a colon.
                Dim vuoto = principale.Ricalcola("  :", "  :", "  :", "  :", "  :", "  :", 8, "1", "", 0, 0)
                Assert.Equal({0.0, 0.0}, {CDbl(vuoto(0)), CDbl(vuoto(1))})
                Assert.Equal(0.0, CDbl(principale.Ricalcolamini("  :", "  :", "  :", "  :", "  :", "  :", 0, False)(0)))
            Finally
                Chiudi()
            End Try
        End Using
        Using amb As New Ambiente()
            Try
                Dim principale = Avvia(amb, "welleromalta")
                ' From 08:00 to 24:00 is 16 hours, and less the lunch hour that is 15. With 8
                ' passed as the day's hours, the result splits into 8 and 7.
                Dim mezzanotte = principale.Ricalcola("08:00", "24:00", "", "", "", "", 8, "1", "", 0, 0)
                Assert.Equal({8.0, 7.0}, {CDbl(mezzanotte(0)), CDbl(mezzanotte(1))})
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Under valtato with toglipausa.txt a quarter hour comes off each day of more than an hour,
    ''' and a half-hour day after a long one keeps its half hour.
    ''' </summary>
    <Fact>
    Public Sub ValtatoTogliePausaSoloAiGiorniDiPiuDiUnOra()
        Dim togliPausa = Path.Combine(Application.StartupPath, "toglipausa.txt")
        Using amb As New Ambiente()
            Try
                Dim principale = Avvia(amb, "valtato")
                ' toglipausa.txt is created only after the main window has started and still takes
                ' effect, so its presence is looked up when the calculation runs. Only its
                ' existence matters, since it is left empty.
                File.WriteAllText(togliPausa, "")
                Dim corto = principale.Ricalcola("08:00", "08:30", "", "", "", "", 8, "1", "", 0, 0)
                Dim lungo = principale.Ricalcola("08:00", "17:00", "", "", "", "", 8, "1", "", 0, 0)
                Dim cortoDopo = principale.Ricalcola("08:00", "08:30", "", "", "", "", 8, "1", "", 0, 0)
                ' From 08:00 to 17:00 is 9 hours, and less the quarter hour that makes 8.75 across
                ' the two results. The half-hour day is computed before and after the long one and
                ' must match both times, so the deduction carries nothing over between calls.
                Assert.Equal(8.75, CDbl(lungo(0)) + CDbl(lungo(1)))
                Assert.Equal(CDbl(corto(0)), CDbl(cortoDopo(0)))
            Finally
                File.Delete(togliPausa)
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PrinenexTabellaOrariDeiCartellini()
        Using amb As New Ambiente()
            Try
                Dim principale = Avvia(amb, "prinenex")
                ' The employee with ID 2 belongs to IT2, so the table holds only the two IT1 days,
                ' the 1st and then the 4th.
                Giorno(amb, 1, 1, "08:05", "14:00", "8", "", "0", "", "0", "", "0")
                Giorno(amb, 1, 4, "07:55", "13:58", "8", "", "0", "", "0", "", "0")
                Giorno(amb, 2, 4, "09:00", "15:00", "8", "", "0", "", "0", "", "0")
                principale.Opzionale1ToolStripMenuItem.PerformClick()
                Dim g = RiPre.My.MyProject.Forms.Form88.DataGridView1
                Assert.Equal(2, g.RowCount)
                ' The row for the 4th reads name, day, an empty third column, and then both in-out
                ' pairs as stored: 07:55-12:00 and 13:58-18:00.
                Assert.Equal({"Rossi Mario", "4", "", "07:55", "12:00", "13:58", "18:00"}, Enumerable.Range(0, 7).Select(Function(c) g.Rows(1).Cells(c).Value.ToString).ToArray())
                RiPre.My.MyProject.Forms.Form88 = Nothing
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RenberixDettaglioOreScrittoDallaSuddivisioneDegliStraordinari()
        Using amb As New Ambiente()
            Try
                Dim principale = Avvia(amb, "renberix")
                ' The test defines a single 25% band for Operaio, valid on every kind of day, for
                ' up to 10 hours of type straordinarie.
                amb.Esegui("INSERT INTO Straordinari (Qualifica, Descrizione, Maggiorazione, TipoOre, TipoGiorno, OreMassime, OreSoglia, Inizio, Fine) VALUES ('Operaio', 'Straordinario 25%', 25, 'straordinarie', 'tutti', '10', '', '', '')")
                Giorno(amb, 1, 4, "08:00", "14:00", "8", "", "2", "", "0", "", "0")
                ' The grid shows the rows that AggiornaStraordinari wrote, so AggiornaStraordinari
                ' runs before Form94 opens; here that is the 4th's 2 overtime hours under the
                ' band's description.
                principale.AggiornaStraordinari(1, "Rossi Mario", 3, 2024, "Operaio")
                principale.Opzionale1ToolStripMenuItem.PerformClick()
                Dim g = RiPre.My.MyProject.Forms.Form94.DataGridView1
                Assert.Equal(1, g.RowCount)
                Assert.Equal({"Rossi Mario", "4", "Straordinario 25%"}, Enumerable.Range(0, 3).Select(Function(c) g.Rows(0).Cells(c).Value.ToString).ToArray())
                Assert.Equal(2.0, CDbl(g.Rows(0).Cells(4).Value))
                RiPre.My.MyProject.Forms.Form94 = Nothing
                ' Fixed overtime and travel: a rerun that stops on a Saturday with no overtime
                ' stored leaves the month's rows as they were.
                amb.Esegui("UPDATE Dipendenti SET StaordinarioFisso = 10, MaggTrasferte = 1, MinTrasferte = 1 WHERE ID = 1")
                principale.AggiornaStraordinari(1, "Rossi Mario", 3, 2024, "Operaio")
                ' The Saturday row, with NULL overtime, is written directly after the rerun, so
                ' straordinarirenberix meets it as it stands.
                amb.Esegui("INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, GiornoSet, Ordinarie, Straordinarie) VALUES (1, 2024, 3, 2, 'Sa', 0, NULL)")
                principale.straordinarirenberix("2024", "03", "1")
                ' The COUNT comes back as a Long, which is why the expected value is 1L.
                Assert.Equal(1L, amb.Righe("SELECT COUNT(*) FROM DettaglioStraordinari2 WHERE Descrizione = 'Straordinario Fisso'")(0)(0))
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MostraAssenzeApreIlRiepilogoLuglioGiugno()
        Using amb As New Ambiente()
            Try
                ' An empty option starts the main window with no customer option.
                Dim principale = Avvia(amb, "")
                ' All four rows belong to employee 1 and IT1; only August 2024 lies outside the
                ' July 2023 to June 2024 period chosen below.
                amb.Esegui("INSERT INTO Riepiloghi (CognomeNome, Anno, Mese, TipoTotale, Ore, Azienda) VALUES " _
                    & "('Rossi Mario', 2023, 7, 'Malattia', 8, 'IT1'), ('Rossi Mario', 2024, 2, 'Malattia', 4, 'IT1'), " _
                    & "('Rossi Mario', 2024, 8, 'Malattia', 8, 'IT1'), ('Rossi Mario', 2024, 2, 'Ferie', 8, 'IT1')")
                principale.MostraAssenzeToolStripMenuItem.PerformClick()
                Dim anni = RiPre.My.MyProject.Forms.Form74
                anni.ComboBox1.Text = "2023"
                anni.ComboBox2.Text = "2024"
                anni.Button1.PerformClick()
                Dim riepilogo = RiPre.My.MyProject.Forms.Form75
                ' The name list holds each employee only once, even though that employee has
                ' several rows.
                Assert.Equal({"Rossi Mario"}, riepilogo.ComboBox1.Items.Cast(Of String)().ToArray())
                riepilogo.ComboBox1.SelectedIndex = 0
                riepilogo.Button1.PerformClick()
                Assert.Equal(2, riepilogo.DataGridView1.RowCount)
                RiPre.My.MyProject.Forms.Form75 = Nothing
                RiPre.My.MyProject.Forms.Form74 = Nothing
            Finally
                Chiudi()
            End Try
        End Using
    End Sub

End Class
