' Form1 code for picking the payroll export file name, importing the staff list into the SQLite
' Dipendenti table, removing duplicate employees, downloading a monthly report and shift data, and
' backing up the database. The staff import takes lines from a semicolon-separated elenco.csv or
' from aggElencoDaInOut, then inserts unknown CodRilVir codes as new employees or updates the
' badge of known ones. Shared form state drives every routine: Opzione selects per-installation
' behaviour, pivaSel is the company, PercorsoDatabase is the database path and InOutID is the
' online account. Button8 sets daaggiornamento before opening Form38, and the next import clears
' it and skips its confirmation message.
Imports System.Data.SQLite
Imports System.IO


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The routine needs a chosen folder and both month and year combo boxes filled. It then builds
    ''' a full export path whose file name depends on Opzione.
    ''' </summary>
    Public Sub EsportaZucchetti()
        ' Cancelling the folder dialog ends the routine without any message.
        If Folder1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim folder As String = Folder1.SelectedPath
        If folder = "" Then
            MsgBox("Selezionare una cartella di destinazione del file")
            Exit Sub
        End If
        ' Or evaluates both sides, so the routine stops if either the month or the year is empty.
        If ComboBox2.Text = "" Or ComboBox3.Text = "" Then
            MsgBox("Selezionare mese e anno")
            Exit Sub
        End If
        Dim NomeFileEsp As String
        ' TRRIPA.D is the default name, and the options below replace it. Under zalrazo only the
        ' folder is passed on.
        NomeFileEsp = folder & "\TRRIPA.D"

        ' Each option is compared with exact case, so each test overrides the default only for its
        ' own spellings. For example, folder "D:\Out" with weltedor gives
        ' "D:\Out\esportazione.txt".
        If Opzione = "weltedor" Then
            NomeFileEsp = folder & "\esportazione.txt"
        End If
        If Opzione = "melsator" Or Opzione = "skill" Then
            NomeFileEsp = folder & "\rilpre.txt"

        End If
        If Opzione = "Britenix" Or Opzione = "britenix" Then
            NomeFileEsp = folder & "\exp.txt"
        End If
        If Opzione = "gardario" Then
            NomeFileEsp = folder & "\GISPAGHE.txt"
        End If
        If Opzione = "zalrazo" Then
            NomeFileEsp = folder
        End If
        ' The path is handed over through Form28.TextBox1 before the form is shown. Show is
        ' modeless, so this routine returns without waiting for the export.
        Form28.TextBox1.Text = NomeFileEsp
        Form28.Show()
    End Sub

    Private Sub PasswordDiAperturaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordDiAperturaToolStripMenuItem.Click
        Form29.Show()
    End Sub

    ''' <summary>
    ''' The import runs only when indirizzopi is empty, and a set indirizzopi makes this handler do
    ''' nothing. It needs a selected company, at least one Qualifica row and at least one
    ''' OrariLavoro row, because every new employee takes their values.
    ''' </summary>
    Private Sub AggiornaDaElencoInOutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AggiornaDaElencoInOutToolStripMenuItem.Click
        If indirizzopi <> "" Then
        Else
            If ComboBox1.Text = "" Then
                MsgBox("Selezionare un'azienda")
                Exit Sub
            End If
            Dim ds As New DataSet
            ' The second column of the first Qualifica row becomes the qualification of every
            ' inserted employee. On an empty table, Rows(0) throws and the Catch stops the import.
            ds = GestioneDB.Seleziona("SELECT * FROM Qualifica", PercorsoDatabase, "")
            Dim qual As String
            Try
                qual = ds.Tables(0).Rows(0)(1).ToString
            Catch ex As Exception
                MsgBox("Inserire almeno una qualifica prima di importare i dati")
                Exit Sub
            End Try
            If pivaSel = "" Then
                MsgBox("Selezionare un'azienda")
                Exit Sub
            End If
            Dim dsOrari As New DataSet
            dsOrari = GestioneDB.Seleziona("SELECT * FROM OrariLavoro", PercorsoDatabase, "")
            Dim codOrario As Integer
            Try
                ' The first column of the first OrariLavoro row is converted implicitly to
                ' Integer. An empty table or a non-numeric code both land in the Catch.
                codOrario = dsOrari.Tables(0).Rows(0)(0).ToString
            Catch ex As Exception
                MsgBox("Inserire almeno un orario di lavoro prima di importare i dati")
                Exit Sub
            End Try

            Dim azienda, filepathel As String
            ' The company VAT code is stored in the Azienda column of each inserted row.
            azienda = pivaSel
            If pivaSel = "" Then
                MsgBox("Selezionare un'azienda prima di importare i dati")
                Exit Sub
            End If
            filepathel = ""
            Try
                If File.Exists(Application.StartupPath & "\GiorniPresenze\Elenco.csv") And indirizzopi <> "" Then
                    filepathel = Application.StartupPath & "\GiorniPresenze\Elenco.csv"
                    GoTo aggiorna
                End If
            Catch ex As Exception

            End Try
            Dim elencoripre() As String
            Dim i As Integer
            ' With an online account, the lines come from aggElencoDaInOut and the file reading is
            ' skipped. Setting i to UBound - 1 leaves the last array element out of the loop, so
            ' an array of five elements processes indices 0 to 3.
            If InOutID <> "" Then
                elencoripre = Me.aggElencoDaInOut(InOutID)
                i = UBound(elencoripre) - 1
                GoTo elab
            End If
            ' Answering Yes uses the fixed local file. Answering No, or having no such file (after
            ' an explanatory message), falls through to the file dialog.
            If File.Exists("C:\Rilevatore Virtuale\GiorniPresenze\elenco.csv") Then
                If MsgBox("Utilizzare l'elenco personale presente su questo pc nella cartella del Rilevatore Virtuale?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    filepathel = "C:\Rilevatore Virtuale\GiorniPresenze\elenco.csv"
                    GoTo aggiorna
                End If
            Else
                MsgBox("Chi utilizza il Rilevatore Virtuale dovrà selezionare il file 'C:\Rilevatore Virtuale\GiorniPresenze\elenco.csv' mentre gli utenti InOut Presenze dovranno scaricare l'elenco del personale inserito sul sito e puntare ad esso")
            End If

            ' The dialog result is not checked, so a cancel leaves FileName empty and the name
            ' check below rejects it.
            OFD1.ShowDialog()
            filepathel = OFD1.FileName
aggiorna:
            ' The check is a case-insensitive substring test on the whole path. "D:\x\ELENCO.CSV"
            ' passes, but "D:\x\staff.csv" is refused.
            If filepathel.ToLower.IndexOf("elenco.csv") = -1 Then
                MsgBox("Il file selezionato non è corretto")
                Exit Sub
            End If
            Dim x As Integer = 0
            ' The array holds up to 1001 lines, indices 0 to 1000.
            ReDim elencoripre(1000)
            Dim filereader As New StreamReader(filepathel)
            Dim recordel As String
            ' The body runs before EndOfStream is tested, so x ends as the number of lines read.
            ' Three lines give x = 3 and i = 2, the last filled index.
            Do
                recordel = filereader.ReadLine()

                elencoripre(x) = recordel
                x += 1
            Loop While filereader.EndOfStream = False
            i = x - 1
            filereader.Close()
elab:
            Dim connection As SQLiteConnection
            Dim command As SQLiteCommand
            Dim insert As String
            Dim adapter As SQLiteDataAdapter
            ' The next free ID is read as the highest existing ID plus one. A top ID of 57 gives
            ' 58, and an empty table leaves contaID at 1 through the Catch. Fill opens and closes
            ' the connection itself.
            connection = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" + PercorsoDatabase)
            insert = "SELECT * FROM Dipendenti ORDER BY ID DESC"
            adapter = New SQLiteDataAdapter(insert, connection)
            command = New SQLiteCommand(insert, connection)
            Dim dsID As New DataSet

            adapter.Fill(dsID, "Dipendenti")
            Dim contaID As Integer = 1
            Try
                contaID = CInt(dsID.Tables(0).Rows(0)(0)) + 1
            Catch ex As Exception

            End Try

            Try
                Dim connectione As SQLiteConnection
                Dim commande As SQLiteCommand
                Dim inserte As String
                ' One connection stays open for every insert and update in the loop and is closed
                ' after it.
                connectione = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" + PercorsoDatabase)
                connectione.Open()
                For x = 0 To i
                    ' Fields are separated by semicolons. Field 0 is CodRilVir, field 1 is the
                    ' full name, field 3 is the badge and field 4 is the period (valnevia only). A
                    ' line with fewer than two fields throws here, and the Catch stops the rest of
                    ' the import; rows already written stay.
                    Dim datipers() As String = elencoripre(x).Split(";")
                    Dim cognome As String
                    Dim nome As String
                    ' Defaults are a hire date of 1 January of the current year and a dismissal
                    ' date of 2199-12-31. Only the valnevia period below changes them.
                    Dim inizio As String = Today.Year & "-01-01"
                    Dim fine As String = "2199-12-31"
                    Dim partinome() As String
                    nome = ""
                    ' The full name is split on commas if any comma is present, otherwise on
                    ' spaces. The first part is the surname and up to three more parts are joined
                    ' with spaces as the given name. For example, "Alfa Beta Gamma" gives surname
                    ' "Alfa" and name "Beta Gamma".
                    If Not datipers(1).IndexOf(",") = -1 Then
                        partinome = datipers(1).Split(",")
                    Else
                        partinome = datipers(1).Split(" ")
                    End If
                    If partinome.Length > 1 Then nome = partinome(1)
                    cognome = partinome(0)
                    If partinome.Length > 2 Then nome = nome & " " & partinome(2)
                    If partinome.Length > 3 Then nome = nome & " " & partinome(3)
                    ' A field containing "Periodo" is split on "-" into a start and an end in
                    ' day/month/year form. Each date is rebuilt as year-month-day with spaces
                    ' removed, to match the default format.
                    If Opzione = "valnevia" Then
                        If Not datipers(4).IndexOf("Periodo") = -1 Then
                            Dim dataI() As String = datipers(4).Split("-")
                            inizio = dataI(0).Replace("Periodo:", "")
                            fine = dataI(1)
                            Dim partiniz() As String = inizio.Split("/")
                            inizio = partiniz(2).Replace(" ", "") & "-" & partiniz(1).Replace(" ", "") & "-" & partiniz(0).Replace(" ", "")
                            Dim partifin() As String = fine.Split("/")
                            fine = partifin(2).Replace(" ", "") & "-" & partifin(1).Replace(" ", "") & "-" & partifin(0).Replace(" ", "")
                        End If
                    End If
                    Dim badge As String
                    ' The badge is taken only when the line has at least four fields, otherwise it
                    ' is stored as empty.
                    If datipers.Length > 3 Then
                        badge = datipers(3).ToString
                    Else
                        badge = ""
                    End If
                    Dim Dsc As DataSet = GestioneDB.Seleziona("SELECT * From Dipendenti WHERE CodRilVir = '" & datipers(0).Replace("'", "''") & "'", PercorsoDatabase, "")

                    ' A new row is added only for an unknown CodRilVir. Under zenvavo nothing is
                    ' inserted and every line only updates the badge.
                    If Dsc.Tables(0).Rows.Count = 0 And Opzione <> "zenvavo" Then

                        ' The Matricola is "00" followed by the new ID, so ID 58 becomes "0058".
                        ' Livello is fixed at 1 and PosInail is left empty.
                        inserte = "INSERT INTO Dipendenti (ID,Cognome, Nome, Matricola, Qualifica, livello, Assunzione, Dimissione, CodiceOrario, Azienda, PosInail, CodRilVir, Badge) VALUES (" _
                        & contaID & " , '" & cognome.Replace("'", "''") & "', '" & nome.Replace("'", "''") & "', '00" & contaID & "', '" & qual.Replace("'", "''") _
                        & "', 1,'" & inizio.ToString.Replace("'", "''") & "', '" & fine.ToString.Replace("'", "''") & "', " _
                        & codOrario & ", '" & azienda.Replace("'", "''") & "', '', '" & _
                        datipers(0).Replace("'", "''") & "','" & badge.Replace("'", "''") & "')"
                        commande = New SQLiteCommand(inserte, connectione)
                        commande.ExecuteNonQuery()
                        contaID += 1
                    Else
                        ' Existing employees, and every line under zenvavo, only get their badge
                        ' replaced, matched by CodRilVir.
                        inserte = "Update Dipendenti set badge = '" & badge.Replace("'", "''") & "' where codrilvir = '" & datipers(0).Replace("'", "''") & "'"
                        commande = New SQLiteCommand(inserte, connectione)
                        commande.ExecuteNonQuery()
                        ' contaID also advances on updates, so each updated line raises the ID and
                        ' Matricola of the next inserted employee by one.
                        contaID += 1
                    End If
                Next
                connectione.Close()

                insert = "SELECT * FROM Dipendenti ORDER BY ID DESC"
                Dim dse As DataSet = GestioneDB.Seleziona("SELECT * FROM [Dipendenti]", PercorsoDatabase, "")

                ' The flag is cleared here so that a later manual import shows the confirmation
                ' again.
                If Opzione = "valnevia" Or Me.daaggiornamento = True Then
                    daaggiornamento = False
                Else
                    MsgBox("Dati importati correttamente")
                End If

            Catch ex As Exception
                ' Any failure, including a malformed line, shows the full exception text, and
                ' earlier rows stay written.
                MsgBox(ex.ToString)
            End Try
        End If
    End Sub

    Private Sub PeriodoPerTotaliAnnuiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PeriodoPerTotaliAnnuiToolStripMenuItem.Click
        Form31.ShowDialog()
    End Sub

    Private Sub ImpostaPercorsoCartellaGiorniPresenzeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpostaPercorsoCartellaGiorniPresenzeToolStripMenuItem.Click
        Form33.ShowDialog()
    End Sub
    ''' <summary>
    ''' The current company's employees are loaded sorted by surname, name and ID, so same-name rows
    ''' sit next to each other with the lowest ID first. The loop walks backwards and compares each
    ''' row's columns 1 and 2 with the previous row, deleting the later row so that only the lowest
    ''' ID survives. For example, IDs 4, 9 and 12 with equal names lose 12, then 9. The DataSet is
    ''' not changed by the deletes, so the indices stay valid.
    ''' </summary>
    Public Sub CancellaDuplicati()
        ' Deduplication is skipped entirely under valnevia.
        If Opzione = "valnevia" Then
            Exit Sub
        End If
        Dim selectesclusione As String
        selectesclusione = "SELECT * FROM Dipendenti WHERE Azienda = '" & Replace(pivaSel, "'", "''") & "' ORDER BY Cognome, Nome, ID"
        Dim path As String = PercorsoDatabase
        Dim connectione As SQLiteConnection
        Dim adaptere As SQLiteDataAdapter
        Dim commande As SQLiteCommand
        connectione = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" + path)
        adaptere = New SQLiteDataAdapter(selectesclusione, connectione)
        commande = New SQLiteCommand(selectesclusione, connectione)

        Dim ds As New DataSet
        Dim elcognome As String
        Try
            connectione.Open()
            ' The Finally closes the connection whether or not Fill throws. On an error the
            ' routine shows it and exits before any delete.
            adaptere.Fill(ds, "Dipendenti")
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
            Exit Sub
        Finally
            connectione.Close()
        End Try

        elcognome = ""
        For i As Integer = ds.Tables(0).Rows.Count - 1 To 1 Step -1
            If (ds.Tables(0).Rows(i)(1) = ds.Tables(0).Rows(i - 1)(1) And ds.Tables(0).Rows(i)(2) = ds.Tables(0).Rows(i - 1)(2)) Then
                Dim connectiond As SQLiteConnection
                Dim commandd As SQLiteCommand
                Dim riga As Integer
                connectiond = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" + PercorsoDatabase)
                connectiond.Open()
                ' Each delete opens its own short-lived connection and also filters on the
                ' company, so only that company's rows can be removed.
                selectesclusione = "Delete FROM Dipendenti WHERE ID = " & CInt(ds.Tables(0).Rows(i)(0)) & " AND Azienda = '" & Replace(pivaSel, "'", "''") & "'"
                commandd = New SQLiteCommand(selectesclusione, connectiond)
                riga = commandd.ExecuteNonQuery
                connectiond.Close()
            End If
        Next
        ' Under valtato the routine finishes without a message.
        If Opzione <> "valtato" Then MsgBox("finito")
        Exit Sub
    End Sub

    Private Sub AssenzePredefiniteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AssenzePredefiniteToolStripMenuItem.Click
        Form35.Show()
    End Sub
    Public Sub CaricaAssenzePredefinite()

    End Sub
    ''' <summary>
    ''' The routine posts the account ID, year and month as form data and writes the first section
    ''' of the reply into Report.csv. It returns True only when that file is written. It needs the
    ''' year, the month and InOutID.
    ''' </summary>
    Function AggiornaElencoInOut() As Boolean
        Dim luogoRicevuto As Boolean = False
        If ComboBox2.Text <> "" And ComboBox3.Text <> "" And InOutID <> "" Then
            Dim appPath As String = Application.StartupPath
            Try
                Dim ricevuto As String
                Dim indirizzoServizio As String = ("http://www.attendance-service.example/it/RepRipre.aspx")
                ' Line 2 of InOutServer.txt, when present, is the whole report address to use instead.
                If File.Exists(appPath & "\InOutServer.txt") Then indirizzoServizio = File.ReadAllLines(appPath & "\InOutServer.txt")(1)
                Dim mioritorno As String = ""
                Dim postData As String
                postData = "IDAzienda=" & InOutID & "&" _
                    & "Anno=" & ComboBox2.Text & "&" _
                    & "Mese=" & ComboBox3.Text

                ' Turning off Expect100Continue sends the POST body immediately instead of waiting
                ' for a 100-Continue reply.
                System.Net.ServicePointManager.Expect100Continue = False
                Dim request1 As System.Net.WebRequest = _
                System.Net.WebRequest.Create(indirizzoServizio)
                request1.Method = "POST"
                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                request1.ContentType = "application/x-www-form-urlencoded"
                ' ContentLength is the byte count of the UTF-8 encoding, not the character count.
                request1.ContentLength = byteArray.Length
                Dim dataStream As Stream = request1.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()

                Dim response As System.Net.WebResponse = request1.GetResponse
                dataStream = response.GetResponseStream
                Dim reader As New StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()

                reader.Close()
                dataStream.Close()
                response.Close()
                ricevuto = responseFromServer
                Dim rigo() As String
                ' The reply is split into sections on "#", and only the first section is used,
                ' split into records on "*". A reply of "a*b*#..." gives the records a, b and an
                ' empty one. A first section with no "*" counts as no data and returns False.
                rigo = ricevuto.Split("#")
                Dim prime() As String
                prime = rigo(0).Split("*")
                If UBound(prime) = 0 Then
                    MsgBox("Non sono presenti dati online")
                    GoTo primoExit
                End If
                Dim contaRigo As Short

                ' The file is overwritten. Every record except the last one after the final "*" is
                ' written as its own line.
                Dim Stream1 As StreamWriter = New StreamWriter(appPath & "\Report.csv")

                For contaRigo = 0 To UBound(prime) - 1
                    Stream1.WriteLine(prime(contaRigo))
                Next
                Stream1.Close()
                luogoRicevuto = True
            Catch ex As Exception
                ' Errors are appended to Errore.txt with the full exception before the message,
                ' and the function returns False.
                Dim miostream As New StreamWriter(appPath & Path.DirectorySeparatorChar & "Errore.txt", True)
                miostream.WriteLine("Errore in aggiorna elenco InOut - " & ex.ToString)
                miostream.Close()
                MsgBox("Errore nel download dei dati")
            End Try
        Else
            MsgBox("Selezionare anno, mese e inserire l'ID nell'apposita finestra")
        End If
primoExit:
        Return luogoRicevuto

    End Function
    ''' <summary>
    ''' Under valnevia, PerformClick runs the import handler to completion before anything below
    ''' runs. Without an account ID already loaded, the first line of InOut2.txt supplies it. If
    ''' that file is missing, the routine stops.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Under valnevia the staff list is refreshed before the download.
        If Opzione = "valnevia" Then
            Me.AggiornaDaElencoInOutToolStripMenuItem.PerformClick()
        End If
        FileErrato = False
        Dim realdata As String
        Dim realmese As String
        Dim timeriga As String
        If ComboBox1.Text = "" Then
            MsgBox("Selezionare un'azienda")
            Exit Sub
        End If
        If InOutID <> "" Then
        Else
            If File.Exists(Application.StartupPath & "\InOut2.txt") Then
                Dim readerp As New StreamReader(Application.StartupPath & "\InOut2.txt")
                InOutID = readerp.ReadLine()
                readerp.Close()
            Else
                MsgBox("Non è presente l'ID Inout Presenze, non è quindi possibile lo scarico dei dati.")
                Exit Sub
            End If
        End If
        ' Setting the flag makes the next import skip its confirmation message and clear the flag.
        daaggiornamento = True
        realdata = ""
        realmese = ""
        timeriga = ""
        Form38.ShowDialog()
    End Sub

    Private Sub ImpostaIDAccountWelmeNixToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpostaIDAccountInOutPresenzeToolStripMenuItem.Click
        Form36.Show()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopping first makes each start of the timer trigger Button1 only once.
        Timer1.Stop()
        Button1.PerformClick()
    End Sub
    ''' <summary>
    ''' Shift definitions for the account, year and month are copied from the SQL Server table
    ''' dbo.Turni into the local OrariMensili table. A row is added only when no row exists with the
    ''' same description, year, month and day. Assignments are processed only when Turni returned
    ''' rows. Every error is swallowed with no message.
    ''' </summary>
    Public Sub controllamensili()
        Try
            Dim connection As String
            connection = stringacon
            Dim con As New SqlClient.SqlConnection
            con.ConnectionString = connection
            Dim query As String = "SELECT * FROM dbo.Turni WHERE Cookie = '" & Replace(InOutID, "'", "''") & "' AND Anno = '" _
                & ComboBox2.Text.Replace("'", "''") & "' AND Mese = '" & ComboBox3.Text.Replace("'", "''") & "'"
            Dim adapter As New SqlClient.SqlDataAdapter(query, con)
            Dim dsTurni As New DataSet
            Dim insert As String
            adapter.Fill(dsTurni)
            Dim rigat As Integer
            If dsTurni.Tables(0).Rows.Count > 0 Then
                For rigat = 0 To dsTurni.Tables(0).Rows.Count - 1
                    Dim dsom As New DataSet
                    dsom = GestioneDB.Seleziona("Select * from orarimensili where descrizione = '" & dsTurni.Tables(0).Rows(rigat)(1).ToString.Replace("'", "''") _
                           & "' and anno = '" & ComboBox2.Text.Replace("'", "''") & "' and mese = '" & ComboBox3.Text.Replace("'", "''") & "' and giorno = '" & dsTurni.Tables(0).Rows(rigat)(4).ToString.Replace("'", "''") & "'", PercorsoDatabase, "")
                    If dsom.Tables(0).Rows.Count = 0 Then
                        ' Turni columns map as follows: 1 is the description, 4 the day, 5 is
                        ' G_Set, and 6 to 9 are the two start and end times wrapped in SQLite
                        ' time(). Ore is left empty.
                        insert = "INSERT INTO OrariMensili (Descrizione, Anno, Mese, Giorno, G_Set, inizio1, fine1, inizio2, fine2, ore) VALUES ('" _
                  & dsTurni.Tables(0).Rows(rigat)(1).ToString.Replace("'", "''") & "', " _
                    & ComboBox2.Text & ", " & ComboBox3.Text & ", " & dsTurni.Tables(0).Rows(rigat)(4).ToString & ", '" _
                & dsTurni.Tables(0).Rows(rigat)(5).ToString.Replace("'", "''") & "', time('" & dsTurni.Tables(0).Rows(rigat)(6).ToString.Replace("'", "''") & "'), time('" & _
                    dsTurni.Tables(0).Rows(rigat)(7).ToString.Replace("'", "''") & "'), time('" & _
                    dsTurni.Tables(0).Rows(rigat)(8).ToString.Replace("'", "''") & "'), time('" & _
                    dsTurni.Tables(0).Rows(rigat)(9).ToString.Replace("'", "''") & "'), '')"
                        GestioneDB.Aggiorna(insert, PercorsoDatabase, "")
                    End If
                Next
                query = "SELECT * FROM dbo.AssegnazioneTurni WHERE cookie = '" & Replace(InOutID, "'", "''") & "'"
                adapter = New SqlClient.SqlDataAdapter(query, con)
                dsTurni = New DataSet
                adapter.Fill(dsTurni)
                For rigat = 0 To dsTurni.Tables(0).Rows.Count - 1
                    ' Each assignment copies column 3 into Dipendenti.OrarioMensile for the
                    ' employee whose CodRilVir matches column 1.
                    insert = "UPDATE Dipendenti SET OrarioMensile = '" & dsTurni.Tables(0).Rows(rigat)(3).ToString.Replace("'", "''") & "' WHERE CodRilVir = '" & dsTurni.Tables(0).Rows(rigat)(1).ToString.Replace("'", "''") & "'"

                    GestioneDB.Aggiorna(insert, PercorsoDatabase, "")
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BackupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupToolStripMenuItem.Click
        MsgBox("Selezionare una cartella per la destinazione del database di RiPre")
        Try
            ' Cancelling exits quietly. The success message appears only if backupdatabase returns
            ' without throwing, and any exception is swallowed without a message.
            If Folder1.ShowDialog() <> DialogResult.OK Then Exit Sub

            If Not Folder1.SelectedPath = "" Then
                backupdatabase(Folder1.SelectedPath)
                MsgBox("Backup eseguito correttamente")

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the database and Impostazioni.txt into cartella\BackupRiPreyyyy-mm-dd: from the
    ''' Backup menu, and at start into the folder of autobackup.txt (Form84).
    ''' </summary>
    Sub backupdatabase(ByVal cartella As String)
        Dim day As String = Today.Day
        Dim month As String = Today.Month
        ' Zero-padding turns day 5 into "05", giving folders named BackupRiPreyyyy-mm-dd.
        ' A second backup on the same day fails on File.Copy because the target exists; the
        ' menu ends in its empty Catch with no message.
        If day.Length = 1 Then day = "0" & day
        If month.Length = 1 Then month = "0" & month
        Dim destinazione As String = cartella & "\BackupRiPre" & Today.Year & "-" & month & "-" & day
        IO.Directory.CreateDirectory(destinazione)
        ' The database is always saved as Presenze.s3db, whatever its source name.
        ' Impostazioni.txt must exist in the startup folder, otherwise the copy throws after the
        ' database has already been copied.
        File.Copy(PercorsoDatabase, destinazione & "\Presenze.s3db")
        File.Copy(Application.StartupPath & "\Impostazioni.txt", destinazione & "\Impostazioni.txt")
    End Sub

    Private Sub ArchiviaDatiMesiPassatiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ArchiviaDatiMesiPassatiToolStripMenuItem.Click
        Form39.ShowDialog()
    End Sub

    Private Sub ImpostazioniInvioEmailToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImpostazioniInvioEmailToolStripMenuItem.Click
        Form40.Show()
    End Sub

    ''' <summary>
    ''' Each time the grid gets new data, its rows are striped: the first row is light blue, the
    ''' second white, and so on alternately. mioid only tracks which colour comes next.
    ''' </summary>
    Private Sub DataGridView1_DataSourceChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridView1.DataSourceChanged
        Dim iddip As String = ""
        Dim mioid As Object = "Giallo"
        For Each drv As DataGridViewRow In DataGridView1.Rows
            Dim nome As String = drv.Cells(1).Value.ToString
            ' If mioid = Giallo then change color and in marron
            If mioid = "Giallo" Then
                mioid = "Marron"
                drv.DefaultCellStyle.BackColor = Color.LightBlue
            Else
                mioid = "Giallo"
                drv.DefaultCellStyle.BackColor = Color.White
            End If

        Next
    End Sub

End Class
