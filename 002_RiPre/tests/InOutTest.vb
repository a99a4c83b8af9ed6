Imports System.Reflection

''' <summary>
''' The jobs that talk to the InOut cloud, each against the stand-in stubs/inout_server.py, which
''' ServerInOut starts and points the program at through InOutServer.txt.
''' </summary>
Public Class InOutTest

    ''' <summary>
    ''' Starts the main window on the test database with one company, one qualification and one
    ''' schedule; with opzione, Op.txt holds it for this start only, and the InOut table the account.
    ''' </summary>
    Private Shared Function Avvia(ByVal amb As Ambiente, Optional ByVal opzione As String = "") As RiPre.Form1
        ' The InOut row carries the code AZ1, which the stub rows in these tests use as their
        ' Cookie. Rows under any other cookie are expected to be left out by every import below.
        amb.Esegui("INSERT INTO Aziende VALUES ('01234567890', 'Ditta Prova'); INSERT INTO Qualifica VALUES (1, 'Operaio');" &
                   "INSERT INTO OrariLavoro (ID, inizio1, fine1, inizio2, fine2, Lu, Ma, Me, Gi, Ve, Sa, Do) VALUES (1, '08:00', '12:00', '14:00', '18:00', 'x', 'x', 'x', 'x', 'x', '', '');" &
                   "CREATE TABLE [InOut] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL, [Codice] VARCHAR(30) NULL); INSERT INTO InOut VALUES (1, 'AZ1')")
        ' Op.txt is read from the program's own folder. It is written just before the start and
        ' deleted in Finally, so a later test that starts without an option never finds it.
        Dim op = Path.Combine(Application.StartupPath, "Op.txt")
        ' This is the My.Forms default instance. Every read returns the same Form1 until it is set
        ' to Nothing, so the caller gets the very window that was started here.
        Dim principale = RiPre.My.MyProject.Forms.Form1
        Try
            If opzione <> "" Then File.WriteAllText(op, opzione & vbCrLf)
            ' Show runs the window's Load, which is the start that reads Op.txt. DoEvents then
            ' drains the queued messages so the start is over before the file goes.
            principale.Show()
            Application.DoEvents()
        Finally
            ' This runs even when Show throws, so an option never outlives the start it was
            ' written for.
            If opzione <> "" Then File.Delete(op)
        End Try
        Return principale
    End Function

    ''' <summary>
    ''' Makes an employee of the seeded company on schedule 1, hired in 2020 and not dismissed. The
    ''' id is also the Matricola, so id 1 gives '001'. The code goes into CodRilVir, the field
    ''' matched against InOut's code_id and Code_id.
    ''' </summary>
    Private Shared Sub AggiungiDipendente(ByVal amb As Ambiente, ByVal id As Integer, ByVal cognome As String, ByVal codice As String)
        amb.Esegui(String.Format("INSERT INTO Dipendenti (ID, Cognome, Nome, Matricola, Qualifica, Livello, Assunzione, Dimissione, CodiceOrario, Azienda, PosInail, CodRilVir, Badge) " &
                                 "VALUES ({0}, '{1}', 'Mario', '00{0}', 'Operaio', 1, '2020-01-01', '2199-12-31', 1, '01234567890', '', '{2}', '')", id, cognome, codice))
    End Sub

    <Fact>
    Public Sub SenzaInOutServerTxtRestaLaConnessioneDelProgramma()
        Using amb As New Ambiente()
            ' This precondition guards against an earlier test leaving the file behind, which
            ' would redirect the connection.
            Assert.False(File.Exists(Path.Combine(Application.StartupPath, "InOutServer.txt")))
            ' Only the start of the built-in connection string is checked, so the rest of it may
            ' change freely.
            Assert.StartsWith("Server=tcp:presenze-db.example,1433;", Avvia(amb).stringacon)
        End Using
    End Sub

    <Fact>
    Public Sub AggiornaDaElencoInOutImportaIlPersonaleDellAccount()
        Using amb As New Ambiente(), inout As New ServerInOut()
            ' DatiAzienda ties username ditta1 to cookie AZ1. Of the three people, only the two
            ' under ditta1 belong to the account, so Verdi under 'altra' must not arrive.
            inout.Esegui("INSERT INTO DatiAzienda (Username, Azienda, Password, Referente, Luncod, Versione, Email, Cookie) VALUES ('ditta1', 'Ditta Prova', '', '', '', '', '', 'AZ1');" &
                         "INSERT INTO ElencoPersone (code_id, Full_name, Other_code, Categoria, Username) VALUES ('100001', 'Rossi Mario', 'B01', '', 'ditta1'), ('100002', 'Bianchi Anna Maria', 'B02', '', 'ditta1'), ('900001', 'Verdi Luca', 'B09', '', 'altra')")
            Dim principale = Avvia(amb)
            ' PerformClick runs the menu handler synchronously, so the rows are already written
            ' when the query below runs.
            principale.AggiornaDaElencoInOutToolStripMenuItem.PerformClick()
            Dim righe = amb.Righe("SELECT CodRilVir, Cognome, Nome, Badge, Qualifica, CodiceOrario, Azienda FROM Dipendenti ORDER BY CodRilVir")
            Assert.Equal(2, righe.Count)
            ' Full_name is split at its first space. 'Rossi Mario' gives Cognome Rossi and Nome
            ' Mario, and Other_code becomes Badge. Qualifica, CodiceOrario and Azienda come from
            ' the rows Avvia seeded.
            Assert.Equal({"100001", "Rossi", "Mario", "B01", "Operaio", "1", "01234567890"}, righe(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
            ' A multi-word name keeps every word after the first as Nome: 'Bianchi Anna Maria'
            ' gives 'Anna Maria'.
            Assert.Equal({"100002", "Bianchi", "Anna Maria", "B02"}, righe(1).ItemArray.Take(4).Select(Function(v) v.ToString()).ToArray())
            Assert.Contains("Dati importati correttamente", amb.Messaggi)
        End Using
    End Sub

    <Fact>
    Public Sub LAvvioValneviaScaricaLeCommesseDaInOut()
        Using amb As New Ambiente(), inout As New ServerInOut()
            ' Two job orders belong to AZ1 and one belongs to ALTRA, so exactly two rows are
            ' expected after the download.
            inout.Esegui("INSERT INTO Commesseorari (Cookie, Descrizione, ENT1, USC1, ENT2, USC2, Ordinarie, OreSabato, Dispositivo, Coordinate, Raggio, TotaleOre) VALUES " &
                         "('AZ1', 'Cantiere Nord', '08:00', '12:00', '13:00', '17:00', 8, 4, 'T1', '45.1,9.2', 100, 40), ('AZ1', 'Magazzino', '07:00', '13:00', '', '', 6, 0, '', '', 0, 30), ('ALTRA', 'Estranea', '', '', '', '', 1, 1, '', '', 0, 1)")
            ' A job order already here keeps its ID and takes InOut's values.
            amb.Esegui("CREATE TABLE [Commesseorari] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL,[Descrizione] varchar(50), [ENT1] varchar(20) null, [USC1] varchar(20) null, [ENT2] varchar(20) null, [USC2] varchar(20) null, [Ordinarie] NUMERIC NULL, [OreSabato] NUMERIC NULL, [Dispositivo] VARCHAR(50) null, [Coordinate] VARCHAR(50) null, [Raggio] numeric null);" &
                       "INSERT INTO Commesseorari (ID, Descrizione, Ordinarie) VALUES (7, 'Magazzino', 5)")
            ' Nothing is clicked here: the download has to happen during the start itself, under
            ' the valnevia option.
            Avvia(amb, "valnevia")
            ' TotaleOre is not in the table created above. The query can only work if the start
            ' has added that column.
            Dim righe = amb.Righe("SELECT ID, Descrizione, ENT1, USC1, ENT2, USC2, Ordinarie, OreSabato, Dispositivo, Coordinate, Raggio, TotaleOre FROM Commesseorari ORDER BY Descrizione")
            Assert.Equal(2, righe.Count)
            ' Cantiere Nord is new, so its generated ID is skipped. Every other value must match
            ' InOut's row, including TotaleOre 40.
            Assert.Equal({"Cantiere Nord", "08:00", "12:00", "13:00", "17:00", "8", "4", "T1", "45.1,9.2", "100", "40"}, righe(0).ItemArray.Skip(1).Select(Function(v) v.ToString()).ToArray())
            ' Magazzino matches the existing row by Descrizione. It keeps ID 7, and its Ordinarie
            ' goes from 5 to InOut's 6.
            Assert.Equal({"7", "Magazzino", "07:00", "13:00", "", "", "6"}, righe(1).ItemArray.Take(7).Select(Function(v) v.ToString()).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ControllamensiliCopiaITurniEAssegnaGliOrariMensili()
        Using amb As New Ambiente(), inout As New ServerInOut()
            ' Turno A has two days in March 2024 and one in April. Only Rossi's assignment is
            ' under AZ1; Bianchi's is under ALTRA and names another shift.
            inout.Esegui("INSERT INTO Turni (Cookie, Descrizione, Anno, Mese, Giorno, G_Set, Inizio1, Fine1, Inizio2, Fine2) VALUES " &
                         "('AZ1', 'Turno A', 2024, 3, 1, 'Venerdì', '06:00', '14:00', '', ''), ('AZ1', 'Turno A', 2024, 3, 2, 'Sabato', '06:00', '12:00', '', ''), ('AZ1', 'Turno A', 2024, 4, 1, 'Lunedì', '06:00', '14:00', '', '');" &
                         "INSERT INTO AssegnazioneTurni (Cookie, Code_id, Nominativo, DescrizioneTurno) VALUES ('AZ1', '100001', 'Rossi Mario', 'Turno A'), ('ALTRA', '100002', 'Bianchi Mario', 'Turno X')")
            Dim principale = Avvia(amb)
            AggiungiDipendente(amb, 1, "Rossi", "100001")
            AggiungiDipendente(amb, 2, "Bianchi", "100002")
            ' ComboBox2 and ComboBox3 choose the year and month. Only the two March rows are
            ' expected, so the April day must be ignored.
            principale.ComboBox2.Text = "2024"
            principale.ComboBox3.Text = "03"
            principale.controllamensili()
            ' The second run checks that repeating the copy does not duplicate rows: the count
            ' must still be 2.
            principale.controllamensili()
            ' Concatenating with '' reads the times back as text. The expected values show they
            ' are stored with seconds, so '06:00' becomes '06:00:00'.
            Dim orari = amb.Righe("SELECT Descrizione, Anno, Mese, Giorno, G_Set, inizio1 || '', fine1 || '' FROM OrariMensili ORDER BY Giorno")
            Assert.Equal(2, orari.Count)
            Assert.Equal({"Turno A", "2024", "3", "1", "Venerdì", "06:00:00", "14:00:00"}, orari(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
            Assert.Equal("Turno A", amb.Righe("SELECT OrarioMensile FROM Dipendenti WHERE ID = 1")(0)(0).ToString())
            ' Bianchi gets no monthly schedule, because the only assignment naming 100002 is under
            ' another cookie.
            Assert.Equal("", amb.Righe("SELECT OrarioMensile FROM Dipendenti WHERE ID = 2")(0)(0).ToString())
        End Using
    End Sub

    <Fact>
    Public Sub IlReportDelMeseScaricatoDaInOutRiempieICartellini()
        Using amb As New Ambiente(), inout As New ServerInOut()
            ' Only the two March rows under AZ1 belong in the report. The April day and the ALTRA
            ' day must both be left out.
            inout.Esegui("INSERT INTO Timbrature (Cookie, Code_id, Nominativo, Anno, Mese, Giorno, Entrata1, Uscita1, Entrata2, Uscita2, Entrata3, Uscita3) VALUES " &
                         "('AZ1', '100001', 'Rossi Mario', 2024, 3, 4, '08:00', '12:00', '14:00', '18:00', '', ''), ('AZ1', '100001', 'Rossi Mario', 2024, 3, 5, '08:00', '12:00', '', '', '', ''), " &
                         "('AZ1', '100001', 'Rossi Mario', 2024, 4, 2, '08:00', '12:00', '', '', '', ''), ('ALTRA', '100001', 'Rossi Mario', 2024, 3, 6, '08:00', '12:00', '', '', '', '')")
            Dim principale = Avvia(amb)
            AggiungiDipendente(amb, 1, "Rossi", "100001")
            principale.ComboBox2.Text = "2024"
            principale.ComboBox3.Text = "03"
            Dim report = Path.Combine(Application.StartupPath, "Report.csv")
            Try
                ' AggiornaElencoInOut returns True and writes Report.csv in the program folder.
                ' The file holds a header and one line per punch day, with the date as dd/MM/yyyy
                ' and missing times as empty fields.
                Assert.True(principale.AggiornaElencoInOut())
                Assert.Equal({"Code_id;Nominativo;Data;Entrata1;Uscita1;Entrata2;Uscita2;Entrata3;Uscita3",
                              "100001;Rossi Mario;04/03/2024;08:00;12:00;14:00;18:00;;",
                              "100001;Rossi Mario;05/03/2024;08:00;12:00;;;;"}, File.ReadAllLines(report))
                ' The clock-report import reads the file its dialog names: the dialog is confirmed
                ' on Report.csv.
                principale.OFD.FileName = report
                ' The timer ticks on the UI thread, so it also fires inside the modal dialog's
                ' message loop. Every 50 ms it closes any open DialogForm with OK. Using stops the
                ' timer once the handler returns.
                Using conferma As New Timer With {.Interval = 50, .Enabled = True}
                    AddHandler conferma.Tick, Sub()
                                                  For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "DialogForm").ToList()
                                                      f.DialogResult = DialogResult.OK
                                                  Next
                                              End Sub
                    ' Button8_Click2 is non-public, so it is called through reflection with no
                    ' sender. Invoke returns only after the handler and its dialogs have finished.
                    GetType(RiPre.Form1).GetMethod("Button8_Click2", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(principale, {Nothing, EventArgs.Empty})
                End Using
            Finally
                ' The report is deleted even when an assertion above fails, so no other test reads
                ' it.
                File.Delete(report)
            End Try
            Dim giorni = amb.Righe("SELECT Giorno, entrata1, uscita1, entrata2, uscita2, Ordinarie FROM Cartellino WHERE CodDip = 1 AND Anno = 2024 AND Mese = 3 AND Giorno IN (4, 5) ORDER BY Giorno")
            ' Day 4 has two spans, 08:00-12:00 and 14:00-18:00, which give 4 + 4 = 8 ordinary
            ' hours.
            Assert.Equal({"4", "08:00", "12:00", "14:00", "18:00", "8"}, giorni(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
            ' Day 5 has only 08:00-12:00, which gives 4 hours and leaves the second pair empty.
            Assert.Equal({"5", "08:00", "12:00", "", "", "4"}, giorni(1).ItemArray.Select(Function(v) v.ToString()).ToArray())
            ' Thirty-one rows means the whole of March is on the card, not only the two punched
            ' days.
            Assert.Equal(31, amb.Righe("SELECT * FROM Cartellino WHERE CodDip = 1 AND Anno = 2024 AND Mese = 3").Count)
        End Using
    End Sub

    ''' <summary>
    ''' Opens the employees window on employee 1 (code 100001, job order 1).
    ''' </summary>
    Private Shared Function ApriDipendente() As RiPre.Form8
        Dim lavoratori = RiPre.My.MyProject.Forms.Form8
        lavoratori.Show()
        ' DoEvents lets Load finish before the fields are filled, so whatever Load writes cannot
        ' overwrite these values.
        Application.DoEvents()
        lavoratori.TextBox1.Text = "1"
        lavoratori.TextBox2.Text = "Rossi"
        lavoratori.TextBox3.Text = "Mario"
        lavoratori.TextBox5.Text = "1"
        lavoratori.TextBox7.Text = "100001"
        Return lavoratori
    End Function

    <Fact>
    Public Sub IlSalvataggioValneviaScriveEToglieGliAvvisiSuInOut()
        Using amb As New Ambiente(), inout As New ServerInOut()
            ' The valnevia option is in force only for this start. The save below is the path that
            ' writes to InOut.
            Avvia(amb, "valnevia")
            AggiungiDipendente(amb, 1, "Rossi", "100001")
            ' Job order 1 ends at 17:30 (USC2). That closing time is what the alert's
            ' orariochiusura must carry.
            amb.Esegui("INSERT INTO Commesseorari (ID, Descrizione, ENT1, USC1, ENT2, USC2, Ordinarie, OreSabato) VALUES (1, 'Cantiere', '08:00', '12:00', '13:00', '17:30', 8, 0)")
            ' No skebby.txt: the alert goes without Skebby credentials.
            Dim lavoratori = ApriDipendente()
            Try
                lavoratori.CheckBox2.Checked = True
                lavoratori.TextBox15.Text = "rossi@example.com"
                lavoratori.CheckBox3.Checked = True
                lavoratori.TextBox16.Text = "3331234567"
                ' Button3 saves the employee. With both boxes ticked, it also writes one alert for
                ' this employee to InOut.
                lavoratori.Button3.PerformClick()
                Dim avvisi = inout.Righe("SELECT Cookie, Code_id, Nominativo, Alertemail, Email, Alertsms, numerosms, usernameskebby, passwordskebby, orariochiusura FROM alertinout")
                Assert.Equal(1, avvisi.Count)
                ' Nominativo is the surname followed by the name. With no skebby.txt, both
                ' credential fields stay empty.
                Assert.Equal({"AZ1", "100001", "Rossi Mario", "si", "rossi@example.com", "si", "3331234567", "", "", "17:30"}, avvisi(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
                ' The same choices are kept on the employee's local row.
                Assert.Equal({"si", "rossi@example.com", "si", "3331234567"}, amb.Righe("SELECT AlertMailSkebby, EmailSkebby, AlertSMSskebby, NumeroSkebby FROM Dipendenti WHERE ID = 1")(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
                ' Saved again with neither box ticked, the alert goes.
                lavoratori = ApriDipendente()
                lavoratori.Button3.PerformClick()
                ' The remote alert row is removed, not just emptied.
                Assert.Equal(0, inout.Righe("SELECT * FROM alertinout").Count)
                Assert.Equal("", amb.Righe("SELECT AlertMailSkebby FROM Dipendenti WHERE ID = 1")(0)(0).ToString())
            Finally
                ' Setting the default instance to Nothing disposes it. The next test then gets a
                ' fresh Form8 with empty fields.
                RiPre.My.MyProject.Forms.Form8 = Nothing
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LeScadenzeDelDipendenteHannoLaLoroCopiaSuInOut()
        Using amb As New Ambiente(), inout As New ServerInOut()
            Avvia(amb)
            AggiungiDipendente(amb, 1, "Rossi", "100001")
            Dim lavoratori = ApriDipendente()
            Try
                ' TabPage6 holds the deadlines.
                lavoratori.TabControl1.SelectedTab = lavoratori.TabPage6
                lavoratori.TextBox31.Text = "Rossi Mario"
                ' The category is added to the list so that the Text set below names an existing
                ' item.
                lavoratori.ComboBox18.Items.Add("Sanitarie")
                lavoratori.TextBox30.Text = "Visita medica"
                lavoratori.ComboBox18.Text = "Sanitarie"
                lavoratori.TextBox58.Text = "ufficio@example.com"
                lavoratori.TextBox57.Text = "10"
                lavoratori.DateTimePicker3.Value = New Date(2025, 6, 30)
                lavoratori.Button10.PerformClick()
                Dim copia = "SELECT Cookie, Code_Id, DescrizioneScadenza, DataScadenza, CategoriaScadenza, EmailAlert, Giornipreavviso FROM Scadenze"
                ' The copy on InOut carries cookie AZ1 and clock code 100001, with the date as
                ' yyyy-MM-dd.
                Assert.Equal({"AZ1", "100001", "Visita medica", "2025-06-30", "Sanitarie", "ufficio@example.com", "10"}, inout.Righe(copia)(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
                ' The deadline chosen again, changed, then deleted: its copy follows.
                Dim id = amb.Righe("SELECT ID FROM Scadenze WHERE CodDip = '100001'")(0)(0).ToString()
                ' Putting the local ID in TextBox56 makes Button10 change the existing deadline
                ' rather than add one. The copy is therefore still a single row, now with the new
                ' values.
                lavoratori.TextBox56.Text = id
                lavoratori.TextBox30.Text = "Visita medica annuale"
                lavoratori.ComboBox18.Text = "Sanitarie"
                lavoratori.TextBox58.Text = "ufficio@example.com"
                lavoratori.TextBox57.Text = "15"
                lavoratori.DateTimePicker3.Value = New Date(2025, 7, 15)
                lavoratori.Button10.PerformClick()
                Assert.Equal({"AZ1", "100001", "Visita medica annuale", "2025-07-15", "Sanitarie", "ufficio@example.com", "15"}, inout.Righe(copia)(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
                lavoratori.TextBox30.Text = "Visita medica annuale"
                lavoratori.ComboBox18.Text = "Sanitarie"
                lavoratori.TextBox58.Text = "ufficio@example.com"
                lavoratori.DateTimePicker3.Value = New Date(2025, 7, 15)
                ' Button11 deletes the deadline both locally and on InOut.
                lavoratori.Button11.PerformClick()
                Assert.Equal(0, amb.Righe("SELECT * FROM Scadenze").Count)
                Assert.Equal(0, inout.Righe(copia).Count)
            Finally
                ' Disposes Form8 so it does not carry this test's fields into the next one.
                RiPre.My.MyProject.Forms.Form8 = Nothing
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CaricaDatiSuDBOnlineSostituisceLElencoDellaDitta()
        Using amb As New Ambiente(), inout As New ServerInOut()
            inout.Esegui("INSERT INTO DatiAzienda (Username, Azienda, Cookie) VALUES ('ditta1', 'Ditta Prova', 'AZ1');" &
                         "INSERT INTO ElencoPersone (code_id, Full_name, Username) VALUES ('999999', 'Vecchio Nome', 'ditta1'), ('888888', 'Altra Ditta', 'altra')")
            Avvia(amb)
            AggiungiDipendente(amb, 1, "Rossi", "100001")
            AggiungiDipendente(amb, 2, "Bianchi", "100002")
            ' Badges become 'B01' and 'B02' by joining 'B0' with the ID.
            amb.Esegui("UPDATE Dipendenti SET Badge = 'B0' || ID")
            Dim lavoratori = RiPre.My.MyProject.Forms.Form8
            Try
                lavoratori.Show()
                ' The window lists the company's employees; the button is hidden, nothing shows it.
                lavoratori.Button7.Visible = True
                ' The upload replaces ditta1's whole list with the company's two employees.
                ' Sorting by Username puts the untouched 'altra' row first.
                lavoratori.Button7.PerformClick()
                Dim elenco = inout.Righe("SELECT code_id, Full_name, Other_code, Categoria, Username, Personal_Password FROM ElencoPersone ORDER BY Username, code_id")
                Assert.Equal(3, elenco.Count)
                Assert.Equal("888888", elenco(0)(0).ToString())
                ' Full_name is the surname plus the name, Categoria is the qualification, and
                ' every uploaded row gets the password 123123.
                Assert.Equal({"100001", "Rossi Mario", "B01", "Operaio", "ditta1", "123123"}, elenco(1).ItemArray.Select(Function(v) v.ToString()).ToArray())
                Assert.Equal({"100002", "Bianchi Mario", "B02"}, elenco(2).ItemArray.Take(3).Select(Function(v) v.ToString()).ToArray())
                Assert.Contains("Dati caricati correttamente", amb.Messaggi)
            Finally
                RiPre.My.MyProject.Forms.Form8 = Nothing
            End Try
        End Using
    End Sub

End Class
