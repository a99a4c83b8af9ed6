''' <summary>
''' The clock-data imports of the main window, on files written here in their formats.
''' </summary>
Public Class ImportazioniTest

    ' The main window with one company, one employee (clock code 000001) on an 8-hour schedule
    ' Monday to Friday, and March 2024 chosen.
    Friend Shared Function Apri(ByVal amb As Ambiente) As RiPre.Form1
        ' My.Forms gives the default instance, the same window object the program's own code
        ' reaches as Form1.
        Dim principale = RiPre.My.MyProject.Forms.Form1
        principale.Show()
        ' DoEvents lets the window's pending messages run before the test data is inserted.
        Application.DoEvents()
        amb.Esegui("INSERT INTO Aziende VALUES ('01234567890', 'Ditta Prova')")
        amb.Esegui("INSERT INTO Qualifica VALUES (1, 'Impiegato')")
        ' The times carry the 1899-12-30 date as their date part. "x" marks the working weekdays,
        ' Monday to Friday. The two pairs give 4 + 4 = 8 hours a day.
        amb.Esegui("INSERT INTO OrariLavoro (ID, inizio1, fine1, inizio2, fine2, Lu, Ma, Me, Gi, Ve, Sa, Do) VALUES (1, '1899-12-30 08:00:00', '1899-12-30 12:00:00', '1899-12-30 14:00:00', '1899-12-30 18:00:00', 'x', 'x', 'x', 'x', 'x', '', '')")
        ' A dismissal date far ahead keeps the employee active in March 2024. CodRilVir "000001"
        ' is the code the clock files' badges are matched against.
        amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Matricola, Qualifica, Livello, Assunzione, Dimissione, CodiceOrario, Azienda, PosInail, CodRilVir) VALUES (1, 'Rossi', 'Mario', '001', 'Impiegato', 1, '2020-01-01', '2199-12-31', 1, '01234567890', '', '000001')")
        ' ElencoAziende reloads the companies, so "Ditta Prova" can be chosen in ComboBox1.
        principale.ElencoAziende()
        principale.ComboBox1.Text = "Ditta Prova"
        principale.ComboBox3.Text = "03"
        principale.ComboBox2.Text = "2024"
        Return principale
    End Function

    ' Runs azione on a window the program shows modally, once it is on screen.
    Friend Shared Sub Quando(ByVal finestra As Func(Of Form), ByVal azione As Action(Of Form))
        ' A Windows Forms timer ticks on the UI thread, and it still ticks inside a modal window's
        ' message loop. So azione runs while the program waits in ShowDialog.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' finestra is called on each tick because the default instance may
                               ' only exist once the program opens it.
                               Dim f = finestra()
                               If f.Visible Then
                                   ' The timer is stopped before azione runs, so the action
                                   ' happens once even if azione pumps messages.
                                   t.Stop()
                                   azione(f)
                               End If
                           End Sub
        t.Start()
    End Sub

    Private Shared Function Giorni(ByVal amb As Ambiente) As DataRowCollection
        ' The columns used to check employee 1's March days: punches plus ordinary and overtime
        ' hours.
        Return amb.Righe("SELECT Giorno, entrata1, uscita2, Ordinarie, Straordinarie FROM Cartellino WHERE CodDip = 1 AND Anno = 2024 AND Mese = 3 ORDER BY Giorno")
    End Function

    <Fact>
    Public Sub IlReportDelRilevatoreRiempieICartellini()
        Using amb As New Ambiente()
            Dim principale = Apri(amb)
            ' Hired after March, with no dismissal date: not in March's timecards.
            amb.Esegui("INSERT INTO Dipendenti (ID, Cognome, Nome, Assunzione, Dimissione, CodiceOrario, Azienda, CodRilVir) VALUES (2, 'Bianchi', 'Anna', '2024-04-15', NULL, 1, '01234567890', '000002')")
            Dim report = Path.Combine(amb.Cartella, "Report.csv")
            ' Three badges of no employee here, a line with only the first pair, an April line
            ' last and a blank line at the end.
            File.WriteAllLines(report, {"Badge;Nome;Data;E1;U1;E2;U2;E3;U3",
                                        "900001;Verdi;04/03/2024;07:00:00;11:00:00;;;;", "900002;Neri;04/03/2024;07:00:00;11:00:00;;;;", "900003;Gialli;04/03/2024;07:00:00;11:00:00;;;;",
                                        "000001;Rossi Mario;04/03/2024;08:00:00;12:00:00;14:00:00;18:00:00;;",
                                        "000001;Rossi Mario;05/03/2024;08:00:00;12:00:00;14:00:00;17:00:00;;",
                                        "000001;Rossi Mario;06/03/2024;08:00:00;12:00:00",
                                        "000001;Rossi Mario;01/04/2024;08:00:00;12:00:00;;;;", ""})
            amb.Scegli(report)
            principale.Button1.PerformClick()
            Dim righe = Giorni(amb)
            ' 31 rows: one per March day, including days with no punches.
            Assert.Equal(31, righe.Count)
            ' Day 4 is index 3. The report's "08:00:00" is stored without seconds.
            Assert.Equal("08:00", righe(3)("entrata1"))
            Assert.Equal("18:00", righe(3)("uscita2"))
            Assert.Equal(8.0, righe(3)("Ordinarie"))
            ' On 5 March the afternoon ends at 17:00, so 4 + 3 = 7 ordinary hours.
            Assert.Equal(7.0, righe(4)("Ordinarie"))
            ' The 6 March line has only its first pair, so 4 hours.
            Assert.Equal(4.0, righe(5)("Ordinarie"))
            ' The April line and Bianchi, hired on 15 April, produce no timecard rows.
            Assert.Equal(0, amb.Righe("SELECT * FROM Cartellino WHERE Mese = 4 OR CodDip = 2").Count)
            ' The 7-hour day and the working days without punches don't add up.
            Assert.StartsWith("1, 5, 6, ", amb.Righe("SELECT GiorniNonCongrui FROM Incongruenze WHERE CodDip = 1")(0)(0).ToString)
            Assert.Contains("Database Aggiornato!", amb.Messaggi)
            Assert.Equal(1, principale.DataGridView2.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub IFileDeiGiorniPresenzeRiempionoICartellini()
        Using amb As New Ambiente()
            Dim principale = Apri(amb)
            ' The import leaves a copy of each day file in StartupPath\2024-03, which is checked
            ' below. Finally deletes it so the next test starts without it.
            Dim mese = Path.Combine(Application.StartupPath, "2024-03")
            Try
                ' With Tipo "Jalvizo", Button1 reads day files from PercorsoGP: one folder per
                ' month named yyyy-MM, and one file per day number, such as 4.csv.
                principale.Tipo = "Jalvizo"
                principale.PercorsoGP = Path.Combine(amb.Cartella, "GiorniPresenze")
                Directory.CreateDirectory(Path.Combine(principale.PercorsoGP, "2024-03"))
                ' The day file also holds the badges of two other people, before this employee's.
                File.WriteAllText(Path.Combine(principale.PercorsoGP, "2024-03", "4.csv"), "900001;07:00:00;11:00:00" & vbCrLf & "900002;07:00:00;11:00:00" & vbCrLf & "000001;08:00:00;12:00:00;14:00:00;18:00:00" & vbCrLf & vbCrLf)
                ' Quando is armed before the click, because PerformClick doesn't return while
                ' Form23 is shown modally. Pressing its Button2 lets the import go on.
                Quando(Function() RiPre.My.MyProject.Forms.Form23, Sub(f) RiPre.My.MyProject.Forms.Form23.Button2.PerformClick())
                principale.Button1.PerformClick()
                Dim righe = Giorni(amb)
                Assert.Equal(31, righe.Count)
                ' Unlike the report import, these times keep their seconds.
                Assert.Equal("08:00:00", righe(3)("entrata1"))
                Assert.Equal(8.0, righe(3)("Ordinarie"))
                ' The site columns are written (empty: nothing names the sites).
                Assert.Equal("", amb.Righe("SELECT Loc1 FROM Cartellino WHERE Giorno = 4")(0)(0))
                Assert.StartsWith("1, 5, 6, ", amb.Righe("SELECT GiorniNonCongrui FROM Incongruenze WHERE CodDip = 1")(0)(0).ToString)
                ' The day file was copied under the program's folder for the month.
                Assert.True(File.Exists(Path.Combine(mese, "4.csv")))
            Finally
                If Directory.Exists(mese) Then Directory.Delete(mese, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ICartelliniCreatiAutomaticamenteSiImportanoSenzaIncongruenze()
        Using amb As New Ambiente()
            Dim principale = Apri(amb)
            Dim mese = Path.Combine(Application.StartupPath, "2024-03")
            Try
                principale.Tipo = "Jalvizo"
                principale.PercorsoGP = Path.Combine(amb.Cartella, "GiorniPresenze")
                Directory.CreateDirectory(principale.PercorsoGP)
                ' The folder chosen for the generated files is PercorsoGP itself.
                amb.Scegli(principale.PercorsoGP)
                principale.CreaCartelliniAutomaticamenteToolStripMenuItem.PerformClick()
                ' 21 working days in March 2024, one file each.
                Assert.Equal(21, Directory.GetFiles(Path.Combine(principale.PercorsoGP, "2024-03"), "*.csv").Length)
                Quando(Function() RiPre.My.MyProject.Forms.Form23, Sub(f) RiPre.My.MyProject.Forms.Form23.Button2.PerformClick())
                principale.Button1.PerformClick()
                ' Each generated day file starts at 08:00:00 and gives exactly the scheduled 8
                ' hours with no overtime. So every working day matches the schedule, and the
                ' Incongruenze table stays empty.
                Assert.Equal(21, amb.Righe("SELECT * FROM Cartellino WHERE Ordinarie = 8 AND Straordinarie = 0 AND entrata1 = '08:00:00'").Count)
                ' The 10 weekend days of March 2024 still get rows: 21 + 10 = 31.
                Assert.Equal(31, Giorni(amb).Count)
                Assert.Equal(0, amb.Righe("SELECT * FROM Incongruenze").Count)
            Finally
                If Directory.Exists(mese) Then Directory.Delete(mese, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SenzaFileDeiGiorniLImportazioneNonScriveNulla()
        Using amb As New Ambiente()
            Dim principale = Apri(amb)
            Dim mese = Path.Combine(Application.StartupPath, "2024-03")
            Try
                principale.Tipo = "Jalvizo"
                ' The "Vuota" folder is never created, so there are no day files to read.
                principale.PercorsoGP = Path.Combine(amb.Cartella, "Vuota")
                Quando(Function() RiPre.My.MyProject.Forms.Form23, Sub(f)
                                                                       RiPre.My.MyProject.Forms.Form23.Button2.PerformClick()
                                                                       ' Closing f as well makes sure the modal window is
                                                                       ' gone and Button1's handler can return.
                                                                       f.Close()
                                                                   End Sub)
                principale.Button1.PerformClick()
                ' FileErrato records the failed import. The single message explains it, and no
                ' timecard row is written.
                Assert.True(principale.FileErrato)
                Assert.Equal({"Nella cartella selezionata non ci sono file dei giorni presenze"}, amb.Messaggi)
                Assert.Equal(0, Giorni(amb).Count)
            Finally
                If Directory.Exists(mese) Then Directory.Delete(mese, True)
            End Try
        End Using
    End Sub

End Class
