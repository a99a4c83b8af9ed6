''' <summary>
''' The InOut download window (Form38, from Button8) and the import of the downloaded report.
''' </summary>
Public Class Form38Test

    <Fact>
    Public Sub IlReportScaricatoSiImportaNeiCartellini()
        Using amb As New Ambiente()
            Dim principale = ImportazioniTest.Apri(amb)
            Dim report = Path.Combine(Application.StartupPath, "Report.csv")
            Try
                ' One day with 08:00–12:00 and 14:00–18:00, which makes eight ordinary hours.
                File.WriteAllLines(report, {"Badge;Nome;Data;E1;U1;E2;U2;E3;U3",
                                            "000001;Rossi Mario;06/03/2024;08:00:00;12:00:00;14:00:00;18:00:00;;"})
                ' The path the file dialog will return.
                amb.Scegli(report)
                principale.ReportInOutScaricatoToolStripMenuItem.PerformClick()
                Assert.Equal(8.0, amb.Righe("SELECT Ordinarie FROM Cartellino WHERE Anno = 2024 AND Mese = 3 AND Giorno = 6")(0)(0))
                Assert.Contains("Database Aggiornato!", amb.Messaggi)
            Finally
                File.Delete(report)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LoScaricoDelMeseSceltoRiempieICartellini()
        ' The InOut server holds the punches of 6 and 7 February and the shift assigned to
        ' employee 000001.
        Using amb As New Ambiente(), inout As New ServerInOut()
            inout.Esegui("INSERT INTO Timbrature (Cookie, Code_id, Nominativo, Anno, Mese, Giorno, Entrata1, Uscita1, Entrata2, Uscita2, Entrata3, Uscita3) VALUES " &
                         "('AZ1', '000001', 'Rossi Mario', 2024, 2, 6, '08:00', '12:00', '14:00', '18:00', '', ''), " &
                         "('AZ1', '000001', 'Rossi Mario', 2024, 2, 7, '08:00', '12:00', '14:00', '18:00', '', '')")
            ' The shift set in InOut for that day: seven hours.
            inout.Esegui("INSERT INTO Turni VALUES ('AZ1', 'Turno A', 2024, 2, 6, 'Ma', '08:00', '12:00', '14:00', '17:00')")
            inout.Esegui("INSERT INTO AssegnazioneTurni VALUES ('AZ1', '000001', 'Rossi Mario', 'Turno A')")
            Dim principale = ImportazioniTest.Apri(amb)
            Dim report = Path.Combine(Application.StartupPath, "Report.csv")
            Try
                ' Matches the Cookie of the server's rows, so only AZ1 data is downloaded.
                principale.InOutID = "AZ1"
                Dim proposto As String = ""
                amb.Scegli(report)
                ' Set up before the click, so it acts on Form38 once Button8 opens it.
                ImportazioniTest.Quando(Function() RiPre.My.MyProject.Forms.Form38, Sub(f)
                                                                                        Dim scarica = RiPre.My.MyProject.Forms.Form38
                                                                                        ' Records the year and month the window proposes
                                                                                        ' before switching to February.
                                                                                        proposto = scarica.ComboBox1.Text & "-" & scarica.ComboBox2.Text
                                                                                        scarica.ComboBox2.Text = "02"
                                                                                        scarica.Button1.PerformClick()
                                                                                    End Sub)
                principale.Button8.PerformClick()
                ' The proposal is the main window's month, March 2024.
                Assert.Equal("2024-03", proposto)
                ' After the download, the main window moves to the downloaded month.
                Assert.Equal("02", principale.ComboBox3.Text)
                ' The shift runs from the first entrance to the second exit, 08:00 to 17:00, and
                ' is stored for that day.
                Assert.Equal("Turno A 08:00:00-17:00:00", amb.Righe("SELECT Descrizione || ' ' || inizio1 || '-' || fine2 FROM OrariMensili WHERE Anno = 2024 AND Mese = 2 AND Giorno = 6")(0)(0))
                Assert.Equal("Turno A", amb.Righe("SELECT OrarioMensile FROM Dipendenti WHERE ID = 1")(0)(0).ToString)
                Assert.Equal(8.0, amb.Righe("SELECT Ordinarie FROM Cartellino WHERE Anno = 2024 AND Mese = 2 AND Giorno = 6")(0)(0))
                ' Eight hours worked against the shift's seven: the day does not match its schedule
                ' (days 1, 2 and 5 have no punches). The next days are on the weekly schedule again:
                ' day 7 matches its eight hours, days 8 and 9 are working days with no punches.
                Assert.StartsWith("1, 2, 5, 6, 8, 9, ", amb.Righe("SELECT GiorniNonCongrui FROM Incongruenze WHERE Anno = 2024 AND Mese = 2")(0)(0))
                ' On day 7, eight hours match the weekly schedule, so no overtime is recorded.
                Assert.Equal({8.0, 0.0}, amb.Righe("SELECT Ordinarie, Straordinarie FROM Cartellino WHERE Anno = 2024 AND Mese = 2 AND Giorno = 7")(0).ItemArray.Select(Function(v) CDbl(v)))
            Finally
                File.Delete(report)
            End Try
        End Using
    End Sub

End Class
