' Startup sequence for the main attendance form. It settles which SQLite database file to use,
' builds that file from a script when it is absent, and reads optional text files beside the
' program into shared globals. It fixes the thread culture to Italian and shows Form30 modally. It
' then chooses branding and menus from marker files and Opzione, and upgrades the schema through
' many probe steps, each running a query with GestioneDB.controlla and adding the table or column
' only when that returns False. Everything sits in one Try, so the first unhandled error shows a
' message and skips all later steps.
Imports DataGridViewExtension
Imports System.IO
Imports System.IO.StreamReader
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads, and its steps depend on their order. The database path must
    ''' be settled before any GestioneDB call. The culture must be set before any CDate or CDbl of
    ''' stored text. A table or column must exist before a step reads it, so a new step belongs
    ''' after the steps that create what it uses.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The first line of db.txt replaces PercorsoDatabase only when it names an existing
            ' file whose path contains presenze.s3db in any letter case. For example, a path
            ' ending in Presenze.s3db is taken, while one ending in copia.s3db is ignored and the
            ' earlier value stays.
            If System.IO.File.Exists(Application.StartupPath & "\db.txt") Then

                Try
                    ' An empty db.txt gives Nothing from ReadLine, and File.Exists treats that as
                    ' a missing file. Any read error is swallowed, so PercorsoDatabase keeps
                    ' whatever value it had before the load.
                    Dim objReader As New System.IO.StreamReader(Application.StartupPath & "\db.txt")
                    Dim app As String
                    app = objReader.ReadLine()
                    objReader.Close()
                    If System.IO.File.Exists(app) Then
                        If app.ToLower.IndexOf("presenze.s3db") = -1 Then

                        Else
                            PercorsoDatabase = app
                        End If
                    Else

                    End If
                Catch ex As Exception

                End Try
            End If
            ' A fresh install has no database: it is made from the schema script shipped beside the
            ' program, and the upgrade below adds the rest.
            If Not System.IO.File.Exists(PercorsoDatabase) Then
                ' The whole script text goes to Aggiorna in one call. If Presenze.sql is missing,
                ' ReadAllText throws, and the outer Catch then ends the load.
                GestioneDB.Aggiorna(System.IO.File.ReadAllText(Application.StartupPath & "\Presenze.sql"), PercorsoDatabase)
            End If
            ' This default remote connection string survives only when InOutServer.txt is absent,
            ' because the next statement replaces it with that file's first line.
            stringacon = "Server=tcp:presenze-db.example,1433;Initial Catalog=<database>;Persist Security Info=False;User ID=<user>;Password=<password>;MultipleActiveResultSets=False;Encrypt=True;TrustServerCertificate=False;Connection Timeout=120;"
            ' InOutServer.txt, when present, holds the whole connection string on line 1 (and the
            ' report address on line 2, Form1.ElencoInOutEBackup.vb), to reach another server such as a stand-in.
            If System.IO.File.Exists(Application.StartupPath & "\InOutServer.txt") Then stringacon = System.IO.File.ReadAllLines(Application.StartupPath & "\InOutServer.txt")(0)
            Try
                ' Three lines are read in order: user name, password and closing time for the
                ' message service. Lines missing at the end come back as Nothing. A missing file
                ' throws before any of the three is assigned, and the Catch ignores that, so all
                ' three keep their earlier values.
                Dim objReader As New System.IO.StreamReader(Application.StartupPath & "\skebby.txt")
                usernameskebby = objReader.ReadLine()
                passwordskebby = objReader.ReadLine()
                orariochiusraSkebby = objReader.ReadLine()
                objReader.Close()
            Catch ex As Exception

            End Try
            Try
                ' autobackup.txt (Form84) names a folder: when it exists, the database is backed up
                ' there as Configurazione > Backup does, once a day (a second copy fails).
                Dim objReader As New System.IO.StreamReader(Application.StartupPath & "\autobackup.txt")
                ' The backup runs only when the folder on the first line exists. A missing
                ' autobackup.txt or a failing backup is swallowed, and startup carries on.
                Dim cartellabackup As String = objReader.ReadLine()
                objReader.Close()
                If System.IO.Directory.Exists(cartellabackup) Then backupdatabase(cartellabackup)
            Catch ex As Exception

            End Try
            ' From here on the thread parses and formats with Italian rules. CDate reads the day
            ' before the month, and CDbl takes a comma as the decimal mark, so '6,5' becomes 6.5.
            ' Every later conversion of stored text in this load relies on this running first.
            Dim cultura As New CultureInfo("it-IT")
            Thread.CurrentThread.CurrentCulture = cultura

            ' The dialog is modal, so the rest of the load waits until Form30 is closed.
            Form30.ShowDialog()

            Tipo = ""
            If Tipo = "Jalvizo" Then
                If System.IO.File.Exists(Application.StartupPath & "\stete.txt") Then

                Else
                    Label8.Visible = True
                    TextBox1.Visible = True
                    PictureBox1.Visible = True
                    LinkLabel2.Visible = True
                    If System.IO.File.Exists(Application.StartupPath & "\med_chirurgia.bmp") Then
                        PictureBox2.ImageLocation = Application.StartupPath & "\med_chirurgia.bmp"
                    ElseIf System.IO.File.Exists(Application.StartupPath & "\logo.jpg") Then
                        PictureBox2.ImageLocation = Application.StartupPath & "\logo.jpg"
                    End If
                    PictureBox2.Visible = False
                End If
            ElseIf System.IO.File.Exists(Application.StartupPath & "\galdatra.bmp") Then
                PictureBox2.ImageLocation = Application.StartupPath & "\galdatra.bmp"
                PictureBox2.Visible = True
            ElseIf System.IO.File.Exists(Application.StartupPath & "\Rentaro.jpg") Then
                ' AutoSize makes PictureBox2 take the image's own size, and PictureBox1 is hidden
                ' for this logo.
                PictureBox2.SizeMode = PictureBoxSizeMode.AutoSize
                PictureBox2.ImageLocation = Application.StartupPath & "\Rentaro.jpg"
                PictureBox2.Visible = True
                PictureBox1.Visible = False
            ElseIf System.IO.File.Exists(Application.StartupPath & "\Sha.jpg") Then
                PictureBox2.SizeMode = PictureBoxSizeMode.AutoSize
                PictureBox2.ImageLocation = Application.StartupPath & "\Sha.jpg"
                PictureBox2.Visible = True
                PictureBox1.Visible = False
            ElseIf System.IO.File.Exists(Application.StartupPath & "\logo.bmp") Then
                PictureBox2.ImageLocation = Application.StartupPath & "\logo.bmp"
                PictureBox2.Visible = True
            ElseIf System.IO.File.Exists(Application.StartupPath & "\LogoNoi.jpg") Then
                PictureBox2.ImageLocation = Application.StartupPath & "\LogoNoi.jpg"
                PictureBox2.Visible = True

                ' LogoNoi.jpg changes behaviour as well as the logo. Button8 is hidden, Button1 is
                ' relabelled for importing from a file, and Opzione is set, which later branches
                ' of this load test.
                Button8.Visible = False
                Button1.Text = "Importa dati da file"
                Opzione = "Evratro"
            ElseIf System.IO.File.Exists(Application.StartupPath & "\GD.txt") Then
                ' GD.txt only selects this case. The image actually loaded is Logo.png, and the
                ' help menu item is hidden.
                PictureBox2.ImageLocation = Application.StartupPath & "\Logo.png"
                PictureBox2.Visible = True
                GuidaAlFunzionamentoToolStripMenuItem.Visible = False
            End If

            ' SeparatoreTempo follows the time separator of the Windows install culture, not the
            ' it-IT thread culture set above. It is '.' only where the system itself uses a dot,
            ' and ':' in every other case.
            If CultureInfo.InstalledUICulture.DateTimeFormat.TimeSeparator.ToString = "." Then
                SeparatoreTempo = "."

            Else
                SeparatoreTempo = ":"
            End If
            ' percorso is a copy of PercorsoDatabase taken at this point. The probes use the copy
            ' and several reads use the global, so both name the same file as long as the global
            ' is not reassigned in between.
            Dim percorso As String = PercorsoDatabase
            ' The probe tests Residuo. When that column is missing, both Maturato and then Residuo
            ' are added to Riepiloghi.
            If GestioneDB.controlla("SELECT Residuo FROM [Riepiloghi]", percorso) = False Then

                Dim sql22 As String
                sql22 = "ALTER TABLE [Riepiloghi] ADD COLUMN [Maturato] Numeric NULL"
                GestioneDB.Aggiorna(sql22, percorso)
                sql22 = "ALTER TABLE [Riepiloghi] ADD COLUMN [Residuo] Numeric  NULL"
                GestioneDB.Aggiorna(sql22, percorso)
            End If

            aggiornaGlobali()
            AggQual()

            ' The loop below reads dsAziende.Tables(0) straight after ElencoAziende, so that table
            ' must already be filled. Otherwise the exception ends the load through the outer
            ' Catch.
            ElencoAziende()
            ComboBox1.Focus()

            pivaSel = PIVAPredefinita
            ' The default company is chosen by matching column 0 against PIVAPredefinita and
            ' showing column 1. With several matches the last one wins. With none, ComboBox1 stays
            ' empty, and the later SelectedIndex fallback handles that.
            For i As Int16 = 0 To dsAziende.Tables(0).Rows.Count - 1
                If dsAziende.Tables(0).Rows(i).Item(0).ToString = PIVAPredefinita Then
                    ComboBox1.Text = dsAziende.Tables(0).Rows(i).Item(1).ToString
                End If
            Next


            controllaPassword2()

            aggiornatotali()
            ControllaOpzioni()
            ' The year goes into ComboBox2 here and the two-digit month into ComboBox3 further
            ' down. Both must be set before the Location query, which builds its month filter from
            ' them.
            ComboBox2.Text = Today.Year.ToString
            ComboBox6.Text = Today.Day.ToString
            ' Sololettura.txt marks a read-only install, which hides Button3 and Button8.
            If System.IO.File.Exists(Application.StartupPath & "\Sololettura.txt") Then
                Button3.Visible = False
                Button8.Visible = False
            End If

            ' The flag is set before the file is read. This block has no inner Try, so a read
            ' error here ends the whole load through the outer Catch.
            If System.IO.File.Exists(Application.StartupPath & "\tolleranzaentrata.txt") Then
                tolleranzaentrata = True
                Dim objReader As New System.IO.StreamReader(Application.StartupPath & "\tolleranzaentrata.txt")
                minutitolleranzaentrata = objReader.ReadLine()
                objReader.Close()
            End If

            ' A non-numeric tolerance is ignored, because the failed CInt leaves quantotolleri at
            ' its previous value. CInt also rounds: under the Italian culture, '7,6' becomes 8.
            If System.IO.File.Exists(Application.StartupPath & "\tolleranza.txt") Then
                Dim objReader As New System.IO.StreamReader(Application.StartupPath & "\tolleranza.txt")
                Dim tollerro As String
                tollerro = objReader.ReadLine()
                objReader.Close()
                Try
                    quantotolleri = CInt(tollerro)
                Catch ex As Exception

                End Try

            End If
            If System.IO.File.Exists(Application.StartupPath & "\minimoextra.txt") Then
                Dim objReader As New System.IO.StreamReader(Application.StartupPath & "\minimoextra.txt")
                Dim minextra As String
                minextra = objReader.ReadLine()
                objReader.Close()
                Try
                    ' The file holds a number of minutes. For example, '15' is wrapped as
                    ' '00:15:00', CDate reads it as a quarter of an hour, and Ore2Double converts
                    ' that time. A value of 60 or more, or one with non-digits, fails CDate, and
                    ' MinimoExtra keeps its earlier value.
                    MinimoExtra = Ore2Double(CDate("00:" & minextra & ":00"))
                Catch ex As Exception

                End Try

            End If
            ' Today.Month is converted to text and padded to two digits, so 3 becomes '03'.
            Dim messer As String = Today.Month
            If messer.Length = 1 Then
                messer = "0" & messer
            End If
            ComboBox3.Text = messer
            ' The Location filter in ComboBox11 is filled only for these two options. It starts
            ' with an empty item and then lists each distinct non-empty description recorded in
            ' the selected month.
            If Opzione = "valtato" Or Opzione = "skill" Then

                Try
                    ' The first day of the selected month. Location.Data is dd/MM/yyyy text, so the
                    ' month is matched on its "/MM/yyyy" end.
                    Dim inizio1 As Date = CDate(ComboBox2.Text & "/" & ComboBox3.Text & "/" & "01")
                    ' InvariantCulture keeps '/' as the separator in the pattern, so month 03
                    ' gives a LIKE pattern ending in '/03/' followed by the year. If the query
                    ' fails, ComboBox11 keeps whatever was added before the error.
                    Dim sql As String = "Select distinct descrizione from location where data like '%/" & inizio1.ToString("MM/yyyy", CultureInfo.InvariantCulture) & "' order by descrizione asc"
                    Dim DS As New DataSet
                    DS = GestioneDB.Seleziona(sql, PercorsoDatabase)
                    ComboBox11.Items.Add("")
                    For i As Int32 = 0 To DS.Tables(0).Rows.Count - 1
                        If DS.Tables(0).Rows(i).Item(0).ToString <> "" Then

                            ComboBox11.Items.Add(DS.Tables(0).Rows(i).Item(0).ToString)
                        End If
                    Next
                Catch ex As Exception

                End Try

            End If
            Dim sql2 As String
            ' This makes sure the 'Rp' absence code exists. It is inserted when the lookup does
            ' not return exactly one row, and also when the lookup itself throws.
            sql2 = "INSERT INTO Assenze (ID,Descrizione, TotDisponibile) VALUES ('Rp' , 'Riposo Compensativo', '')"
            Try
                Dim DS As New DataSet
                DS = GestioneDB.Seleziona("SELECT * FROM [Assenze] WHERE ID = 'Rp'", PercorsoDatabase)
                If DS.Tables(0).Rows.Count <> 1 Then GestioneDB.Aggiorna(sql2, PercorsoDatabase)

            Catch ex As Exception
                GestioneDB.Aggiorna(sql2, PercorsoDatabase)
            End Try


            ' From here on, each block runs a probe query and creates the table or column when the
            ' probe returns False. After creation the probe succeeds on later starts, so each
            ' upgrade runs once per database. Blocks that add several columns probe only one of
            ' them, so the others are assumed to be present along with it.
            If GestioneDB.controlla("SELECT * FROM [DettaglioStraordinari2]", percorso) Then

            Else
                ' DettaglioStraordinari2 and Commesse are ensured on every installation, whatever
                ' the value of Opzione.
                Dim sql202 As String = "CREATE TABLE [DettaglioStraordinari2] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [CodDip] inTEGER  NULL, [CognomeNome] VARCHAR(30)  NULL, [Anno] INTEGER  NULL, [Mese] INTEGER  NULL, [Giorno] INTEGER  NULL, [Descrizione] vARCHAR(30)  NULL, [Maggiorazione] NUMERIC  NULL, [TotaleOre] NUMERIC  NULL);"
                GestioneDB.Aggiorna(sql202, percorso)
            End If


            If GestioneDB.controlla("SELECT * FROM [Commesse]", percorso) Then

            Else
                Dim sql2020 As String = "CREATE TABLE [Commesse] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [CodDip] inTEGER  NULL, [CognomeNome] VARCHAR(30)  NULL, [Anno] INTEGER  NULL, [Mese] INTEGER  NULL, [Giorno] INTEGER  NULL, [Descrizione] vARCHAR(25)  NULL, [inizio] vARCHAR(8)  NULL, [fine] vARCHAR(8)  NULL, [TotaleOre] NUMERIC  NULL);"
                GestioneDB.Aggiorna(sql2020, percorso)
            End If

            If GestioneDB.controlla("SELECT * FROM [PausaPranzo]", percorso) Then

            Else
                Dim sql2021 As String = "CREATE TABLE [PausaPranzo] ([ID] INTEGER  NOT NULL, [Valore] varchar(2)  NULL);"
                GestioneDB.Aggiorna(sql2021, percorso)
            End If

            If GestioneDB.controlla("SELECT * FROM [GiustificativiCommesseMalta]", percorso) Then

            Else
                ' This table is created and seeded with IDs 1 to 14 only on norlenor
                ' installations. Elsewhere it stays absent and the probe repeats at every start.
                If Opzione = "norlenor" Then
                    Dim sql2021 As String = "CREATE TABLE [GiustificativiCommesseMalta] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Nome] varchar(30) not null, [Descrizione] varchar(50) null);"
                    GestioneDB.Aggiorna(sql2021, percorso)
                    ' Each name is inserted with an explicit ID, in the order listed, and its
                    ' Descrizione stays NULL.
                    sql2 = "INSERT INTO GiustificativiCommesseMalta (ID, Nome) VALUES (1, 'AMMINISTRAZIONE')"
                    GestioneDB.Aggiorna(sql2, percorso)
                    sql2 = "INSERT INTO GiustificativiCommesseMalta (ID, Nome) VALUES (2, 'WORKLEAVE')"
                    GestioneDB.Aggiorna(sql2, percorso)
                    sql2 = "INSERT INTO GiustificativiCommesseMalta (ID, Nome) VALUES (3, 'LEAVE')"
                    GestioneDB.Aggiorna(sql2, percorso)
                    sql2 = "INSERT INTO GiustificativiCommesseMalta (ID, Nome) VALUES (4, 'SICK LEAVE')"
                    GestioneDB.Aggiorna(sql2, percorso)
                    sql2 = "INSERT INTO GiustificativiCommesseMalta (ID, Nome) VALUES (5, 'UNPAID LEAVE')"
                    GestioneDB.Aggiorna(sql2, percorso)
                    sql2 = "INSERT INTO GiustificativiCommesseMalta (ID, Nome) VALUES (6, 'INJURED')"
                    GestioneDB.Aggiorna(sql2, percorso)
                    sql2 = "INSERT INTO GiustificativiCommesseMalta (ID, Nome) VALUES (7, 'CORSO FORMAZIONE')"
                    GestioneDB.Aggiorna(sql2, percorso)
                    sql2 = "INSERT INTO GiustificativiCommesseMalta (ID, Nome) VALUES (8, 'LOGISTICA')"
                    GestioneDB.Aggiorna(sql2, percorso)
                    sql2 = "INSERT INTO GiustificativiCommesseMalta (ID, Nome) VALUES (9, 'MANUTENZIONE')"
                    GestioneDB.Aggiorna(sql2, percorso)
                    sql2 = "INSERT INTO GiustificativiCommesseMalta (ID, Nome) VALUES (10, 'SUPERYACHT MANUTENZIONE')"
                    GestioneDB.Aggiorna(sql2, percorso)
                    sql2 = "INSERT INTO GiustificativiCommesseMalta (ID, Nome) VALUES (11, 'CLEANING')"
                    GestioneDB.Aggiorna(sql2, percorso)
                    sql2 = "INSERT INTO GiustificativiCommesseMalta (ID, Nome) VALUES (12, 'PAINTWORK')"
                    GestioneDB.Aggiorna(sql2, percorso)
                    sql2 = "INSERT INTO GiustificativiCommesseMalta (ID, Nome) VALUES (13, 'MAGAZZINIERE')"
                    GestioneDB.Aggiorna(sql2, percorso)
                    sql2 = "INSERT INTO GiustificativiCommesseMalta (ID, Nome) VALUES (14, 'YARD ASSISTANT')"
                    GestioneDB.Aggiorna(sql2, percorso)


                End If

            End If

            If GestioneDB.controlla("SELECT * FROM [CostiDipendente]", percorso) Then

            Else
                ' The cost tables exist only for the telvatra option.
                If Opzione = "telvatra" Then
                    Dim sql2021 As String = "CREATE TABLE [CostiDipendente] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Nominativo] varchar(50) not null, [CostoLordoDipendente] numeric  NULL, [CostoVarioDipendente] numeric  NULL, [OreContrattualiDipendente] numeric  NULL, [MoltiplicatoreStraordinari] numeric  NULL);"
                    GestioneDB.Aggiorna(sql2021, percorso)
                End If

            End If

            If GestioneDB.controlla("SELECT * FROM [RiepilogoCostiDipendente]", percorso) Then

            Else
                If Opzione = "telvatra" Then
                    Dim sql2021 As String = "CREATE TABLE [RiepilogoCostiDipendente] ([Anno] INTEGER  NULL, [Mese] INTEGER  NULL, [Giorno] INTEGER  NULL, [CodDip] varchar(6) not null, [Nominativo] varchar(50) not null, [Sede] varchar(50) null, [Ordinarie] numeric null, [Straordinarie] numeric null, [CostoOreOrdinarie] numeric null, [CostoOreStraordinarie] numeric null, [CostoTot] numeric null);"
                    GestioneDB.Aggiorna(sql2021, percorso)
                End If

            End If

            If GestioneDB.controlla("SELECT * FROM [CommesseMalta]", percorso) Then

            Else
                If Opzione = "norlenor" Then
                    Dim sql2020 As String = "CREATE TABLE [CommesseMalta] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [CodDip] inTEGER  NULL, [CognomeNome] VARCHAR(30)  NULL, [Anno] INTEGER  NULL, [Mese] INTEGER  NULL, [Giorno] INTEGER  NULL, [Descrizione] vARCHAR(25)  NULL, [TotaleOre] NUMERIC  NULL);"
                    GestioneDB.Aggiorna(sql2020, percorso)
                End If
            End If

            If GestioneDB.controlla("SELECT * FROM [Commesseorari]", percorso) Then

            Else
                If Opzione = "valnevia" Then
                    Dim sql2020 As String = "CREATE TABLE [Commesseorari] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL,[Descrizione] varchar(50), [ENT1] varchar(20) null, [USC1] varchar(20) null, [ENT2] varchar(20) null, [USC2] varchar(20) null, [Ordinarie] NUMERIC NULL, [OreSabato] NUMERIC NULL, [Dispositivo] VARCHAR(50) null, [Coordinate] VARCHAR(50) null, [Raggio] numeric null);"
                    GestioneDB.Aggiorna(sql2020, percorso)
                End If

            End If

            ' A Commesseorari table created just above has no TotaleOre column, so on valnevia
            ' installations this second probe adds it in the same run.
            If GestioneDB.controlla("SELECT TotaleOre FROM [Commesseorari]", percorso) Then

            Else
                If Opzione = "valnevia" Then
                    sql2 = "ALTER TABLE [Commesseorari] ADD COLUMN [TotaleOre] numeric NULL"
                    GestioneDB.Aggiorna(sql2, percorso)
                End If
            End If
            Try


                ' This probe has its own Try, so an error here is swallowed instead of reaching
                ' the outer Catch and stopping the load.
                If GestioneDB.controlla("SELECT Nominativo FROM [AssenzeGiorni]", percorso) Then

                Else
                    sql2 = "ALTER TABLE [AssenzeGiorni] ADD COLUMN [Nominativo] varchar(50)"
                    GestioneDB.Aggiorna(sql2, percorso)
                End If
            Catch ex As Exception

            End Try


            ' controlloalert exists only for the valnevia option.
            If GestioneDB.controlla("SELECT * FROM [controlloalert]", percorso) Then

            Else
                If Opzione = "valnevia" Then
                    Dim sql2021 As String = "CREATE TABLE [controlloalert] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Codice] varchar(6) not null, [nominativo] varchar(50) not null, [anno] integer, [mese] integer, [giorno] integer );"
                    GestioneDB.Aggiorna(sql2021, percorso)
                End If
            End If


            ' ImpBuoni holds one settings row, read by column position: 1 Attivi, 2 OreDaSuperare,
            ' 3 Op1. Buoni takes Attivi, and BuoniOre and BuoniOre2 take the other two through
            ' CDbl under the Italian culture. With zero rows or several rows, the globals keep
            ' their earlier values.
            If GestioneDB.controlla("SELECT * FROM [ImpBuoni]", percorso) Then
                Try
                    Dim DS As New DataSet
                    DS = GestioneDB.Seleziona("SELECT * FROM [ImpBuoni]", PercorsoDatabase)
                    If DS.Tables(0).Rows.Count = 1 Then
                        Buoni = DS.Tables(0).Rows(0).Item(1)
                        BuoniOre = CDbl(DS.Tables(0).Rows(0).Item(2))
                        BuoniOre2 = CDbl(DS.Tables(0).Rows(0).Item(3))
                    End If

                Catch ex As Exception

                End Try

            Else
                ' On the first run the table gets one default row: Attivi 'No', OreDaSuperare '6',
                ' Op1 '3'. Only Buoni is set in this run; BuoniOre and BuoniOre2 are loaded from
                ' that row on the next start.
                Dim sql2020 As String = "CREATE TABLE [ImpBuoni] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Attivi] VARCHAR(2)  NULL, [OreDaSuperare] VARCHAR(8)  NULL, [Op1] VARCHAR(8)  NULL, [Op2] VARCHAR(8)  NULL, [Op3] VARCHAR(8)  NULL, [Op4] VARCHAR(8)  NULL, [Op5] VARCHAR(8)  NULL, [Op6] VARCHAR(8)  NULL);"
                GestioneDB.Aggiorna(sql2020, percorso)
                sql2 = "INSERT INTO ImpBuoni (ID, Attivi, OreDaSuperare, Op1, Op2, Op3, Op4, Op5) VALUES (1, 'No', '6', '3', '', '', '', '')"
                GestioneDB.Aggiorna(sql2, percorso)
                Buoni = "No"
            End If

            If GestioneDB.controlla("SELECT * FROM [TotaliSettimanali]", percorso) Then

            Else
                Dim sql2020 As String = "CREATE TABLE [TotaliSettimanali] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [CodDip] inTEGER  NULL, [CognomeNome] VARCHAR(30)  NULL, [Anno] INTEGER  NULL, [Mese] INTEGER  NULL, [Sett_1] numeric  NULL, [Sett_2] numeric  NULL, [Sett_3] numeric  NULL, [Sett_4] numeric  NULL, [Sett_5] numeric  NULL, [Azienda] VARCHAR(16)  NULL);"
                GestioneDB.Aggiorna(sql2020, percorso)
            End If

            If GestioneDB.controlla("SELECT BuoniPasto FROM [Cartellino]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Cartellino] ADD COLUMN [BuoniPasto] INTEGER NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT Email FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [Email] VARCHAR(30) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT TotMese FROM [Assenze]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Assenze] ADD COLUMN [TotMese] VARCHAR(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If


            If GestioneDB.controlla("SELECT TotMese FROM [Assenze]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Assenze] ADD COLUMN [TotMese] VARCHAR(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            ' Archivio.s3db is a second database file beside the program. Only its Cartellino
            ' table is ensured here, and it is created with the Modif column already included.
            Dim archivio As String = Application.StartupPath & "\Archivio.s3db"
            If GestioneDB.controlla("SELECT * FROM [Cartellino]", archivio) Then

            Else
                Dim sql2022 As String
                sql2022 = "CREATE TABLE [Cartellino] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [CodDip] NUMERIC  NOT NULL,[Anno] INTEGER  NOT NULL,[Mese] INTEGER  NOT NULL,[Giorno] INTEGER  NOT NULL,[GiornoSet] VARCHAR(2)  NOT NULL,[entrata1] VARCHAR(5)  NULL,[uscita1] VARCHAR(5)  NULL,[entrata2] VARCHAR(5)  NULL,[uscita2] VARCHAR(5)  NULL,[entrata3] VARCHAR(5)  NULL,[uscita3] VARCHAR(5)  NULL,[Ordinarie] NUMERIC  NULL,[TipoStraord] VARCHAR(20)  NULL,[Straordinarie] NUMERIC  NULL,[Assenza1] VARCHAR(20)  NULL,[OreAss1] NUMERIC  NULL,[Assenza2] VARCHAR(20)  NULL,[OreAss2] NUMERIC  NULL, [Modif] TEXT NULL);"
                GestioneDB.Aggiorna(sql2022, archivio)
            End If

            If GestioneDB.controlla("SELECT * FROM [Recuperi]", percorso) Then

            Else
                ' Creating Recuperi also registers the 'Re' absence code. The DELETE before the
                ' INSERT leaves exactly one 'Re' row, even if one already existed.
                Dim sql2021 As String = "CREATE TABLE [Recuperi] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [CodDip] NUMERIC  NOT NULL, [CognomeNome] VARCHAR(30)  NULL, [Anno] INTEGER  NOT NULL, [Mese] INTEGER  NOT NULL, [Giorno] INTEGER  NOT NULL, [Ore] Numeric  NULL);"
                GestioneDB.Aggiorna(sql2021, percorso)
                sql2021 = "DELETE FROM [Assenze] WHERE ID = 'Re'"
                GestioneDB.Aggiorna(sql2021, percorso)
                sql2021 = "INSERT INTO [Assenze] (ID, Descrizione) VALUES ('Re', 'Recuperi')"
                GestioneDB.Aggiorna(sql2021, percorso)

            End If

            ' When AssenzePredefinite has one row, column 1 (Giorno) goes to AssGiorno and column
            ' 2 (Permesso) to AssPermesso. A newly created table is empty, so both keep their
            ' earlier values.
            If GestioneDB.controlla("SELECT * FROM [AssenzePredefinite]", percorso) Then
                Try
                    Dim DS As New DataSet
                    DS = GestioneDB.Seleziona("SELECT * FROM [AssenzePredefinite]", PercorsoDatabase)
                    If DS.Tables(0).Rows.Count = 1 Then
                        AssGiorno = DS.Tables(0).Rows(0).Item(1)
                        AssPermesso = DS.Tables(0).Rows(0).Item(2)
                    End If

                Catch ex As Exception

                End Try

            Else
                Dim sql207 As String = "CREATE TABLE [AssenzePredefinite] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Giorno] VARCHAR(30)  NULL, [Permesso] VARCHAR(30)  NULL);"
                GestioneDB.Aggiorna(sql207, percorso)

            End If

            If GestioneDB.controlla("SELECT * FROM [OrariMensili]", percorso) Then

            Else
                ' Dipendenti gains the OrarioMensile column in the same step, so that column is
                ' added only when this block creates OrariMensili.
                Dim sql204 As String = "CREATE TABLE [OrariMensili] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Descrizione] VARCHAR(30) NOT NULL, [Anno] Integer NOT NULL, [Mese] INTEGER NOT NULL, [Giorno] INTEGER NOT NULL, [G_Set] VARCHAR(2) NOT NULL, [inizio1] TIME  NULL, [fine1] TIME  NULL, [inizio2] TIME  NULL, [fine2] TIME  NULL, [Ore] VARCHAR(4)  NULL);"
                GestioneDB.Aggiorna(sql204, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [OrarioMensile] VARCHAR(30) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            ' OrariMensili is created above without Car, so on a database without that column this
            ' probe fails in the same run. AssegnaTurni is created at the same moment and has no
            ' probe of its own.
            If GestioneDB.controlla("SELECT [Car] FROM [OrariMensili]", percorso) Then

            Else
                Dim sql22 As String = ""
                sql22 = "CREATE TABLE [AssegnaTurni] ([Codice] VARCHAR(6) NOT NULL, [Nominativo] VARCHAR(30) NOT NULL, [DescrizioneTurno] VARCHAR(30) NULL, [car] varchar(1) NULL);"
                GestioneDB.Aggiorna(sql22, percorso)
                sql2 = "ALTER TABLE [OrariMensili] ADD COLUMN [Car] VARCHAR(1) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT * FROM [OrariAutomatici]", percorso) Then

            Else
                ' OrariAutomatici has one flag column per weekday, Lu to Do, alongside the two
                ' time ranges and Car.
                Dim sql203 As String = "CREATE TABLE [OrariAutomatici] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [inizio1] TIME  NULL, [fine1] TIME  NULL, [inizio2] TIME  NULL, [fine2] TIME  NULL, [Lu] VARCHAR(1)  NULL, [Ma] vARCHAR(1)  NULL, [Me] vARCHAR(1)  NULL, [Gi] vARCHAR(1)  NULL, [Ve] vARCHAR(1)  NULL, [Sa] vARCHAR(1)  NULL, [Do] vARCHAR(1)  NULL, [Car] VARCHAR(1) NULL);"
                GestioneDB.Aggiorna(sql203, percorso)
            End If

            ' The path in Percorso.txt takes precedence. The Impostazioni path further down is
            ' used only when PercorsoGP is still empty.
            If System.IO.File.Exists(Application.StartupPath & "\Percorso.txt") Then
                Try
                    Dim objReader As New System.IO.StreamReader(Application.StartupPath & "\Percorso.txt")
                    Dim app As String
                    app = objReader.ReadLine()
                    objReader.Close()
                    PercorsoGP = app
                Catch ex As Exception

                End Try
            End If

            ' Impostazioni has one row, read by column position. From the CREATE below: 1
            ' Percorso, 2 AggAp, 3 AggCart, 4 to 7 Op1 to Op4, then Op5 to Op8 added later as 8 to
            ' 11. So InibAssenze is Op1, OreSettimanali Op2, Noextra Op3, SalvaSe Op4, NoRicalcola
            ' Op5, Noextra2 Op6 and minimostraordinari Op8.
            If GestioneDB.controlla("SELECT * FROM [Impostazioni]", percorso) Then
                Dim DS As New DataSet
                DS = GestioneDB.Seleziona("SELECT * FROM [Impostazioni]", PercorsoDatabase)
                Try
                    If DS.Tables(0).Rows.Count = 1 Then
                        AggAp = DS.Tables(0).Rows(0).Item(2)
                        AggCart = DS.Tables(0).Rows(0).Item(3)
                        InibAssenze = DS.Tables(0).Rows(0).Item(4)
                        OreSettimanali = DS.Tables(0).Rows(0).Item(5)
                        If DS.Tables(0).Rows(0).Item(1) <> "" And PercorsoGP = "" Then
                            PercorsoGP = DS.Tables(0).Rows(0).Item(1)
                        End If
                    End If
                Catch ex As Exception

                End Try

                ' Each later column is read in its own Try. On a table that still lacks Op5 to
                ' Op8, which are added only after this read, the failing reads leave those globals
                ' unchanged until the next start. An empty table makes every read fail the same
                ' way.
                Try
                    Noextra = DS.Tables(0).Rows(0).Item(6)

                Catch ex As Exception

                End Try
                Try
                    ' SalvaSe goes through CBool, so the stored text must convert to a Boolean,
                    ' such as 'True' or a number. Any other text is dropped by the Catch.
                    SalvaSe = CBool(DS.Tables(0).Rows(0).Item(7))
                Catch ex As Exception

                End Try
                Try
                    NoRicalcola = DS.Tables(0).Rows(0).Item(8)

                Catch ex As Exception

                End Try
                Try
                    Noextra2 = DS.Tables(0).Rows(0).Item(9)

                Catch ex As Exception

                End Try

                ' When column 11 is absent or reading it fails, the Catch sets '00'.
                Try
                    minimostraordinari = DS.Tables(0).Rows(0).Item(11)
                    If DS.Tables(0).Rows(0).Item(11) Is Nothing Then
                        minimostraordinari = ""
                    End If
                Catch ex As Exception
                    minimostraordinari = "00"
                End Try
                ' AndAlso skips CInt when the value is empty. A value of 60 or more is reset, so
                ' '75' becomes '00' while '15' is kept, which keeps the minute count under 60.
                If minimostraordinari <> "" AndAlso CInt(minimostraordinari) >= 60 Then
                    minimostraordinari = "00"
                End If

            Else
                ' The new table gets one row with ID 1, an empty Percorso, and AggAp and AggCart
                ' set to 'False'. None of the globals are read from it in this run.
                Dim sql202 As String = "CREATE TABLE [Impostazioni] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Percorso] VARCHAR(100)  NULL, [AggAp] VARCHAR(10)  NULL, [AggCart] VARCHAR(10)  NULL, [Op1] VARCHAR(10)  NULL, [Op2] VARCHAR(10)  NULL, [Op3] VARCHAR(10)  NULL, [Op4] VARCHAR(10)  NULL);"
                GestioneDB.Aggiorna(sql202, percorso)
                sql2 = "INSERT INTO Impostazioni (ID, Percorso, AggAp, AggCart, Op1, Op2, Op3, Op4) VALUES (1, '', 'False', 'False', '', '', '', '')"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            ' Op5, Op6 and Op7 are added together, and only Op5 is probed. Op8 has a probe of its
            ' own.
            If GestioneDB.controlla("SELECT Op5 FROM [Impostazioni]", percorso) Then

            Else
                Dim sql202 As String = "ALTER TABLE [Impostazioni] ADD COLUMN [Op5] VARCHAR(10)  NULL"
                GestioneDB.Aggiorna(sql202, percorso)
                sql202 = "ALTER TABLE [Impostazioni] ADD COLUMN [Op6] VARCHAR(10)  NULL"
                GestioneDB.Aggiorna(sql202, percorso)
                sql202 = "ALTER TABLE [Impostazioni] ADD COLUMN [Op7] VARCHAR(10)  NULL"
                GestioneDB.Aggiorna(sql202, percorso)
            End If
            If GestioneDB.controlla("SELECT Op8 FROM [Impostazioni]", percorso) Then

            Else
                Dim sql202 As String = "ALTER TABLE [Impostazioni] ADD COLUMN [Op8] VARCHAR(10)  NULL"
                GestioneDB.Aggiorna(sql202, percorso)
            End If
            ' Periodo is read here but never created. With one row, MeseIniziale takes column 0.
            ' This read has no inner Try, so an error ends the load through the outer Catch.
            If GestioneDB.controlla("SELECT * FROM [Periodo]", percorso) Then
                Dim DS As New DataSet
                DS = GestioneDB.Seleziona("SELECT * FROM [Periodo]", PercorsoDatabase)
                If DS.Tables(0).Rows.Count = 1 Then
                    MeseIniziale = DS.Tables(0).Rows(0).Item(0)
                End If
            End If

            If GestioneDB.controlla("SELECT Modif FROM [Cartellino]", percorso) Then

            Else


                sql2 = "ALTER TABLE [Cartellino] ADD COLUMN [Modif] TEXT NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT Totale FROM [StoricoCausali]", percorso) Then

            Else


            End If

            If GestioneDB.controlla("SELECT Nominativo FROM [StoricoCausali]", percorso) Then

            Else


            End If

            If GestioneDB.controlla("SELECT DescrizioneCausale FROM [StoricoCausali]", percorso) Then

            Else


            End If


            contrfrazora()
            ' InOutID comes from column 1 (Codice) of the single InOut row. When the table is
            ' created, that row is inserted with an empty code and InOutID is not set in this run.
            If GestioneDB.controlla("SELECT * FROM [InOut]", percorso) Then
                Try
                    Dim DS As New DataSet
                    DS = GestioneDB.Seleziona("SELECT * FROM [InOut]", PercorsoDatabase)
                    If DS.Tables(0).Rows.Count = 1 Then
                        InOutID = DS.Tables(0).Rows(0).Item(1)
                    End If

                Catch ex As Exception

                End Try
            Else
                sql2 = "CREATE TABLE [InOut] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Codice] VARCHAR(30)  NULL);"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "INSERT INTO InOut (ID, Codice) VALUES (1, '')"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            ' The CodiceFiscale probe decides all four personal-data columns, which are added
            ' together.
            If GestioneDB.controlla("SELECT CodiceFiscale FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [CodiceFiscale] VARCHAR(20) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [LuogoDiNacita] VARCHAR(30) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [DataDN] VARCHAR(20) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [Indirizzo] VARCHAR(50) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT TotSett FROM [OrariLavoro]", percorso) Then

            Else
                sql2 = "ALTER TABLE [OrariLavoro] ADD COLUMN [TotSett] Numeric NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT Descrizione FROM [OrariLavoro]", percorso) Then

            Else
                sql2 = "ALTER TABLE [OrariLavoro] ADD COLUMN [Descrizione] VARCHAR(50) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            ' When no default company matched, the first company is selected. With an empty list,
            ' SelectedIndex = 0 throws, the error is ignored and ComboBox1 stays blank.
            If ComboBox1.Text = "" Then
                Try
                    ComboBox1.SelectedIndex = 0
                Catch ex As Exception

                End Try
            End If
            ' griddim and aggiorna run only after the company, year, month and day combo boxes
            ' have been set. aggiornatotali is called a second time after them.
            griddim()
            aggiorna()
            TextBox2.Text = ""
            TabControl1.SelectedIndex = 1

            aggiornatotali()

            aggiornaIncongrui()
            ' renberix installations show deadlines through mostrascadenzedelmeseconpregresso
            ' instead of mostrascadenze.
            If Opzione = "renberix" Then
                mostrascadenzedelmeseconpregresso()
            Else
                mostrascadenze()
            End If

            Try
                ' ComboBox12 gets an empty first item, then each absence description in
                ' alphabetical order. An error leaves it filled only up to the failing row.
                Dim sqlassenze As String = "Select Descrizione from Assenze order by descrizione asc"
                Dim DS1 As New DataSet
                DS1 = GestioneDB.Seleziona(sqlassenze, PercorsoDatabase)
                ComboBox12.Items.Add("")
                For i As Int32 = 0 To DS1.Tables(0).Rows.Count - 1
                    ComboBox12.Items.Add(DS1.Tables(0).Rows(i).Item(0))
                Next
            Catch ex As Exception

            End Try


            Try
                Dim DS47 As DataSet = GestioneDB.Seleziona("SELECT * FROM OpzioniCartellino WHERE ID = 1", PercorsoDatabase)

                ' Extra menus appear when column 4 of OpzioniCartellino row 1 is not empty, except
                ' on installations with stete.txt or one of the listed options. String comparison
                ' is case-sensitive, which is why both spellings of britenix are listed. A missing
                ' row throws, and that error is ignored.
                If DS47.Tables(0).Rows(0).Item(4).ToString <> "" Then


                    If System.IO.File.Exists(Application.StartupPath & "\stete.txt") Then

                    Else
                        If Opzione = "weltedor" Or Opzione = "melsator" Or Opzione = "Britenix" Or Opzione = "britenix" Or Opzione = "skill" Or Opzione = "zalrazo" Or Opzione = "prinenex" Then

                        Else
                            Opzionale1ToolStripMenuItem.Text = "Funzioni aggiuntive"
                            Opzionale1ToolStripMenuItem.Visible = True
                            Opzionale2ToolStripMenuItem.Text = "Gestione Ore Compensate"
                            Opzionale2ToolStripMenuItem.Visible = True
                        End If

                    End If
                End If

            Catch ex As Exception

            End Try

            If GestioneDB.controlla("SELECT * FROM [OreCompensate]", percorso) Then

            Else
                ' OreCompensate, OreSbilancio and AssenzeDaGiustificare share one layout: code,
                ' name, year, month and a Saldo stored as text.
                Dim sql2021 As String = "CREATE TABLE [OreCompensate] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Codice] VARCHAR(30)  NULL, [Nominativo] VARCHAR(50)  NULL, [Anno] Numeric, [Mese] Numeric, [Saldo]  VARCHAR(10)  NULL);"
                GestioneDB.Aggiorna(sql2021, percorso)
            End If

            If GestioneDB.controlla("SELECT * FROM [OreSbilancio]", percorso) Then

            Else
                Dim sql2021 As String = "CREATE TABLE [OreSbilancio] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Codice] VARCHAR(30)  NULL, [Nominativo] VARCHAR(50)  NULL, [Anno] Numeric, [Mese] Numeric, [Saldo]  VARCHAR(10)  NULL);"
                GestioneDB.Aggiorna(sql2021, percorso)
            End If

            If GestioneDB.controlla("SELECT * FROM [AssenzeDaGiustificare]", percorso) Then

            Else
                Dim sql2021 As String = "CREATE TABLE [AssenzeDaGiustificare] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Codice] VARCHAR(30)  NULL, [Nominativo] VARCHAR(50)  NULL, [Anno] Numeric, [Mese] Numeric, [Saldo]  VARCHAR(10)  NULL);"
                GestioneDB.Aggiorna(sql2021, percorso)
            End If

            If GestioneDB.controlla("SELECT Maggiorazioni FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [Maggiorazioni] VARCHAR(2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)

            End If


            If GestioneDB.controlla("SELECT Straordinari FROM [Dipendenti]", percorso) Then

            Else

                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [Straordinari] VARCHAR(2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            ' BuoniPasto is added together with Dett-livello and set to 'Si' on every employee row
            ' present at that moment, so existing staff start with it switched on.
            If GestioneDB.controlla("SELECT [Dett-livello] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [Dett-livello] VARCHAR(20) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [BuoniPasto] VARCHAR(2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "Update [Dipendenti] SET [BuoniPasto] = 'Si'"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            ' Four notification columns are added under this one probe. The lower-case spelling in
            ' the probe still matches, because SQLite column names ignore case.
            If GestioneDB.controlla("SELECT alertmailskebby FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [AlertMailSkebby] VARCHAR(2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [EmailSkebby] VARCHAR(50) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [AlertSMSskebby] VARCHAR(2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [NumeroSkebby] VARCHAR(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT [Nota1] FROM [Dipendenti]", percorso) Then

            Else

                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [Nota1] VARCHAR(20) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT [Nota2] FROM [Dipendenti]", percorso) Then

            Else

                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [Nota2] VARCHAR(20) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT Note FROM [Cartellino]", percorso) Then

            Else

                sql2 = "ALTER TABLE [Cartellino] ADD COLUMN [Note] VARCHAR(50) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT Loc1 FROM [Cartellino]", percorso) Then

            Else

                sql2 = "ALTER TABLE [Cartellino] ADD COLUMN [Loc1] VARCHAR(50) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Cartellino] ADD COLUMN [Loc2] VARCHAR(50) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Cartellino] ADD COLUMN [Loc3] VARCHAR(50) NULL"
                GestioneDB.Aggiorna(sql2, percorso)


            End If
            ' Location keeps its dates and times as text. The index on Codice, Data and Ora is
            ' built together with the table.
            If GestioneDB.controlla("SELECT Nominativo FROM [Location]", percorso) Then

            Else
                Dim sql2021 As String = "CREATE TABLE [Location] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Codice] VARCHAR(30)  NULL, [Nominativo] VARCHAR(50)  NULL, [Data] VARCHAR(10)  NULL, [Ora] VARCHAR(10)  NULL, [IO] VARCHAR(1)  NULL, [Descrizione] VARCHAR(10)  NULL);"
                GestioneDB.Aggiorna(sql2021, percorso)
                sql2021 = "CREATE INDEX indice_Location ON [Location] (Codice, Data, Ora);"
                GestioneDB.Aggiorna(sql2021, percorso)
            End If

            If GestioneDB.controlla("SELECT Badge FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [Badge] VARCHAR(30) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If
            If GestioneDB.controlla("SELECT PausaPranzoAutomatica FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [PausaPranzoAutomatica] VARCHAR(30) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If
            ' resetEl.txt is a one-shot request. The file is deleted first, so the cleanup is
            ' attempted only once, even if it fails. The cleanup removes every Dipendenti row
            ' whose ID does not appear as a CodDip in Cartellino.
            If System.IO.File.Exists(Application.StartupPath & "\resetEl.txt") Then
                Try
                    System.IO.File.Delete(Application.StartupPath & "\resetEl.txt")
                    Dim DSD As DataSet = GestioneDB.Seleziona("SELECT * FROM Cartellino ORder By CodDip", percorso)
                    Dim i As Integer
                    Dim rimozres As String = ""
                    Dim rimozres1 As String = ""
                    Dim rimpdip() As String
                    ' Rows are ordered by CodDip, so equal codes sit next to each other, and
                    ' comparing each with the previous one collects every code once. For example,
                    ' 3, 3, 7 gives '3;7;'.
                    For i = 0 To DSD.Tables(0).Rows.Count - 1
                        If rimozres1 <> DSD.Tables(0).Rows(i).Item(1).ToString Then
                            rimozres1 = DSD.Tables(0).Rows(i).Item(1).ToString
                            rimozres = rimozres & rimozres1 & ";"
                        End If
                    Next
                    ' The trailing ';' leaves an empty last element, so the loop stops at UBound -
                    ' 1. '3;7;' splits into '3', '7' and '', giving DELETE FROM Dipendenti WHERE
                    ' ID <> 3 AND ID <> 7. With no Cartellino rows, the only element is empty and
                    ' the statement ends in 'ID <>' with no value.
                    rimpdip = rimozres.Split(";")
                    sql2 = "DELETE FROM Dipendenti WHERE ID <> " & rimpdip(0)
                    For i = 1 To UBound(rimpdip) - 1
                        sql2 = sql2 & " AND ID <> " & rimpdip(i)
                    Next
                    GestioneDB.Aggiorna(sql2, percorso)


                Catch ex As Exception

                End Try

            End If

            If GestioneDB.controlla("SELECT * FROM [UltimoGGCommesse]", percorso) Then

            Else
                Dim sql2021 As String = "CREATE TABLE [UltimoGGCommesse] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [giorno] VARCHAR(30)  NULL, [Mese] VARCHAR(30)  NULL, [Anno] VARCHAR(30)  NULL);"
                GestioneDB.Aggiorna(sql2021, percorso)
                sql2021 = "INSERT INTO UltimoGGCommesse (ID, giorno, mese, anno) VALUES (1, '01', '01', '2017')"
                GestioneDB.Aggiorna(sql2021, percorso)
            End If

            ' AggiungiIndici works as a marker, because its existence is what the probe checks.
            ' The three indexes on Cartellino and AssenzeGiorni are therefore built once, straight
            ' after the table is created.
            If GestioneDB.controlla("SELECT * FROM [AggiungiIndici]", percorso) Then

            Else
                Dim sql2020 As String = "CREATE TABLE [AggiungiIndici] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [CodDip] inTEGER  NULL);"
                GestioneDB.Aggiorna(sql2020, percorso)
                sql2020 = "CREATE INDEX indice_cartellino1 ON Cartellino (Anno, Mese, giorno, CodDip);"
                GestioneDB.Aggiorna(sql2020, percorso)
                sql2020 = "CREATE INDEX indice_AssenzeGiorni ON AssenzeGiorni (Anno, Mese, CodDip);"
                GestioneDB.Aggiorna(sql2020, percorso)
                sql2020 = "CREATE INDEX indice_cartellino2 ON Cartellino (Anno, Mese, CodDip);"
                GestioneDB.Aggiorna(sql2020, percorso)
            End If

            If GestioneDB.controlla("SELECT FrazioneOrariaPersonalizzata FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [FrazioneOrariaPersonalizzata] integer null"
                GestioneDB.Aggiorna(sql2, percorso)

            End If

            If GestioneDB.controlla("SELECT MassimoOreFeriali FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [MassimoOreFeriali] double null"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT MassimoOreSabato FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [MassimoOreSabato] double null"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT * FROM [Eccedenze]", percorso) Then

            Else
                Dim sql2020 As String = "CREATE TABLE [Eccedenze] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [CodDip] inTEGER  NULL, [CognomeNome] VARCHAR(30)  NULL, [Anno] INTEGER  NULL, [Mese] INTEGER  NULL, [Giorno] INTEGER  NULL, [OreEccedenze] varchar(20)  NULL);"
                GestioneDB.Aggiorna(sql2020, percorso)
            End If

            If GestioneDB.controlla("SELECT * FROM [EccedenzeMensili]", percorso) Then

            Else
                ' EccedenzeMensili has employee, year and month columns plus one text column per
                ' day, named 1 to 31. The brackets let these numeric names be used as column
                ' names.
                Dim sql2020 As String = "CREATE TABLE [EccedenzeMensili] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL,[CodDip] INTEGER  NOT NULL,[CognomeNome] VARCHAR(45)  NOT NULL,[Anno] INTEGER  NOT NULL,[Mese] INTEGER  NOT NULL,[1] VARCHAR(5)  NULL,[2] VARCHAR(5)  NULL,[3] VARCHAR(5)  NULL,[4] VARCHAR(5)  NULL,[5] VARCHAR(5)  NULL,[6] VARCHAR(5)  NULL,[7] VARCHAR(5)  NULL,[8] VARCHAR(5)  NULL,[9] VARCHAR(5)  NULL,[10] VARCHAR(5)  NULL,[11] VARCHAR(5)  NULL,[12] VARCHAR(5)  NULL,[13] VARCHAR(5)  NULL,[14] VARCHAR(5)  NULL,[15] VARCHAR(5)  NULL,[16] VARCHAR(5)  NULL,[17] VARCHAR(5)  NULL,[18] VARCHAR(5)  NULL,[19] VARCHAR(5)  NULL,[20] VARCHAR(5)  NULL,[21] VARCHAR(5)  NULL,[22] VARCHAR(5)  NULL,[23] VARCHAR(5)  NULL,[24] VARCHAR(5)  NULL,[25] VARCHAR(5)  NULL,[26] VARCHAR(5)  NULL,[27] VARCHAR(5)  NULL,[28] VARCHAR(5)  NULL,[29] VARCHAR(5)  NULL,[30] VARCHAR(5)  NULL,[31] VARCHAR(5)  NULL);"
                GestioneDB.Aggiorna(sql2020, percorso)
            End If

            If GestioneDB.controlla("SELECT [Totale] FROM [EccedenzeMensili]", percorso) Then

            Else
                sql2 = "ALTER TABLE [EccedenzeMensili] ADD COLUMN [Totale] varchar(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)

            End If

            If GestioneDB.controlla("SELECT [TotaleOrdinarie] FROM [EccedenzeMensili]", percorso) Then


            Else
                ' The TotaleOrdinarie probe decides all three total columns, which are added
                ' together.
                sql2 = "ALTER TABLE [EccedenzeMensili] ADD COLUMN [TotaleOrdinarie] varchar(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [EccedenzeMensili] ADD COLUMN [TotaleStraordinarie] varchar(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [EccedenzeMensili] ADD COLUMN [TotaleComplessivo] varchar(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)

            End If

            If GestioneDB.controlla("SELECT * FROM [Allegati]", percorso) Then

            Else
                Dim sql2020 As String = "CREATE TABLE [Allegati] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [CodDip] inTEGER  NULL, [CognomeNome] VARCHAR(30)  NULL, [Nomefile] VARCHAR(50), [Descrizione] VARCHAR(80),  [Percorso] VARCHAR(100));"
                GestioneDB.Aggiorna(sql2020, percorso)
            End If

            If GestioneDB.controlla("SELECT * FROM [Scadenze]", percorso) Then

            Else
                ' DataScadenza is a date column. The category, owner, notice-days and sent columns
                ' come next under one probe, and the data column has a probe of its own.
                Dim sql2020 As String = "CREATE TABLE [Scadenze] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [CodDip] inTEGER  NULL, [CognomeNome] VARCHAR(30)  NULL, [DescrizioneScadenza] VARCHAR(50), [DataScadenza] date null);"
                GestioneDB.Aggiorna(sql2020, percorso)
            End If
            If GestioneDB.controlla("SELECT CategoriaScadenza FROM [Scadenze]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Scadenze] ADD COLUMN [CategoriaScadenza] varchar(150) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Scadenze] ADD COLUMN [OwnerScadenza] varchar(100) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Scadenze] ADD COLUMN [GiorniPreavviso] varchar(5) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Scadenze] ADD COLUMN [Inviata] varchar(5) NULL"
                GestioneDB.Aggiorna(sql2, percorso)

            End If
            If GestioneDB.controlla("SELECT data FROM [Scadenze]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Scadenze] ADD COLUMN [data] date NULL"
                GestioneDB.Aggiorna(sql2, percorso)

            End If

            If GestioneDB.controlla("SELECT * FROM [CategorieScadenze]", percorso) Then

            Else
                Dim sql2020 As String = "CREATE TABLE [CategorieScadenze] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Categoria] varchar(150) null);"
                GestioneDB.Aggiorna(sql2020, percorso)
            End If
            ' This runs only after Commesseorari and its TotaleOre column have been ensured above.
            If Opzione = "valnevia" Then
                scaricacommesseinoutvalnevia()
            End If

            If GestioneDB.controlla("SELECT [OreSett] FROM [Cartellino]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Cartellino] ADD COLUMN [OreSett] Numeric NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT [OrePausa] FROM [Cartellino]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Cartellino] ADD COLUMN [OrePausa] Double NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT [TimbraturaAutomatica] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [TimbraturaAutomatica] varchar(2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If
            If GestioneDB.controlla("SELECT [PausaPranzo2] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [PausaPranzo2] varchar(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If
            If GestioneDB.controlla("SELECT [EntrataBloccata1] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [EntrataBloccata1] varchar(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If
            If GestioneDB.controlla("SELECT [OrePausaDifferenziata] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [OrePausaDifferenziata] varchar(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If


            Try
                ' The remote-list menu item is shown only when the first line of
                ' GiorniPresenze\IndirizzoPi.txt is non-empty. A missing or empty file throws
                ' inside this Try, and the item is left as it was.
                Dim objReader As New System.IO.StreamReader(Application.StartupPath & "\GiorniPresenze\IndirizzoPi.txt")
                indirizzopi = objReader.ReadLine()
                objReader.Close()
                If indirizzopi.ToString <> "" Then
                    ScaricaElencoDaPresenzePIToolStripMenuItem.Visible = True
                End If
            Catch ex As Exception

            End Try

            If GestioneDB.controlla("SELECT [CodiceEsportazione] FROM [Assenze]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Assenze] ADD COLUMN [CodiceEsportazione] varchar(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If


            If GestioneDB.controlla("SELECT * FROM [SediMensili]", percorso) Then

            Else
                ' SediMensili, DettaglioSediMensili and SediMensiliGiornaliere store Anno and Mese
                ' as text of 4 and 2 characters, unlike the integer columns of the older tables.
                Dim sql2020 As String = "CREATE TABLE [SediMensili] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Nominativo] varChar(200) null, [Anno] VARCHAR(4)  NULL, [Mese] VARCHAR(2) NULL, [Sede] VARCHAR(100),  [Descrizione] VARCHAR(100), [TotaleOre] Numeric null);"
                GestioneDB.Aggiorna(sql2020, percorso)
            End If

            If GestioneDB.controlla("SELECT * FROM [DettaglioSediMensili]", percorso) Then

            Else
                Dim sql2020 As String = "CREATE TABLE [DettaglioSediMensili] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Sede] VARCHAR(100),  [Descrizione] VARCHAR(100),  [Anno] VARCHAR(4)  NULL, [Mese] VARCHAR(2) NULL,  [TotaleOre] Numeric null);"
                GestioneDB.Aggiorna(sql2020, percorso)
            End If

            If GestioneDB.controlla("SELECT * FROM [SediMensiliGiornaliere]", percorso) Then

            Else
                Dim sql2020 As String = "CREATE TABLE [SediMensiliGiornaliere] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Nominativo] varChar(200) null, [Anno] VARCHAR(4)  NULL, [Mese] VARCHAR(2) NULL, [Giorno] VARCHAR(2) NULL, [Sede] VARCHAR(100),  [Descrizione] VARCHAR(100), [TotaleOre] Numeric null);"
                GestioneDB.Aggiorna(sql2020, percorso)
            End If

            If GestioneDB.controlla("SELECT Trasferta FROM [Cartellino]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Cartellino] ADD COLUMN [Trasferta] Numeric NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT [Trasferta] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [Trasferta] varchar(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If
            If GestioneDB.controlla("SELECT [MaggiorazioneDomenica] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [MaggiorazioneDomenica] varchar(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If
            If GestioneDB.controlla("SELECT [StraordinariDopo] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [StraordinariDopo] varchar(5) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If
            If GestioneDB.controlla("SELECT [maxoretrasferta] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [maxoretrasferta] varchar(5) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT [Maggiorazioneal20] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [Maggiorazioneal20] varchar(5) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If
            If GestioneDB.controlla("SELECT [MaggiorazionePT] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [MaggiorazionePT] varchar(5) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If
            If GestioneDB.controlla("SELECT [BancaOre] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [BancaOre] varchar(5) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If


            ' Fifteen columns are added under the single RecapitoPersonale probe, and the probed
            ' column is the first one added.
            If GestioneDB.controlla("SELECT [RecapitoPersonale] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [RecapitoPersonale] varchar(250) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [RecapitoParenti] varchar(250) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [MedicoCurante] varchar(250) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [Unilav] varchar(2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [TipoPatente] varchar(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [NumeroPatente] varchar(50) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [NumeroCQC] varchar(50) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [PatentinoADR] varchar(2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [StaordinarioFisso] decimal(10,2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [IndicatoreTrasferte] decimal(10,2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [MaggTrasferte] decimal(10,2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [MinTrasferte] decimal(10,2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [IndicatorePernottamento] decimal(10,2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [MaggPernottamento] decimal(10,2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [MinPernottamento] decimal(10,2) NULL"
                GestioneDB.Aggiorna(sql2, percorso)

            End If

            ' Here the probe tests IBAN, the third of six columns. Sesso and
            ' AssunzioneConvenzionale are added before it.
            If GestioneDB.controlla("SELECT [IBAN] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [Sesso] varchar(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [AssunzioneConvenzionale] Date NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [IBAN] varchar(27) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [Mansione] varchar(100) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [TipoContratto] varchar(50) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [Sede] varchar(50) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If


            If GestioneDB.controlla("SELECT [LivelloAlfa] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [LivelloAlfa] varchar(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT * FROM [LivelliAlfanumerici]", percorso) Then

            Else
                Dim sql2020 As String = "CREATE TABLE [LivelliAlfanumerici] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Descrizione] varchar(20) not null);"
                GestioneDB.Aggiorna(sql2020, percorso)
                ' The new table is filled from the distinct livello values already held by
                ' employees. '55' is stored as '5S', and quotes are doubled for SQL. Each insert
                ' has its own Try, so a failure skips only that value.
                Dim DS2 As DataSet = GestioneDB.Seleziona("Select distinct livello from dipendenti order by livello asc", PercorsoDatabase)
                Dim i As Integer

                For i = 0 To DS2.Tables(0).Rows.Count - 1
                    Try
                        Dim livello As String = ""
                        If DS2.Tables(0).Rows(i).Item(0).ToString = "55" Then
                            livello = "5S"
                        Else
                            livello = DS2.Tables(0).Rows(i).Item(0).ToString
                        End If

                        GestioneDB.Aggiorna("Insert into LivelliAlfanumerici (descrizione) values ('" & livello.Replace("'", "''") & "')", PercorsoDatabase)
                    Catch ex As Exception

                    End Try
                Next
            End If

            If GestioneDB.controlla("SELECT * FROM [NoteInOut]", percorso) Then

            Else
                Dim sql2020 As String = "CREATE TABLE [NoteInOut] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Coddip] varChar(200) null, [Nominativo] varchar(200) null, [Anno] VARCHAR(4)  NULL, [Mese] VARCHAR(2) NULL, [Giorno] VARCHAR(2) NULL, [Note] VARCHAR(500));"
                GestioneDB.Aggiorna(sql2020, percorso)
            End If

            If GestioneDB.controlla("SELECT [DataEmissionePatente] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [DataEmissionePatente] Date NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [DataEmissioneCI] Date NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            If GestioneDB.controlla("SELECT [StraordinariSabato] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [StraordinariSabato] varchar(5) null"
                GestioneDB.Aggiorna(sql2, percorso)
            End If
            If GestioneDB.controlla("SELECT [TrasfertaEstero] FROM [Dipendenti]", percorso) Then

            Else
                sql2 = "ALTER TABLE [Dipendenti] ADD COLUMN [TrasfertaEstero] varchar(10) NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If
            ' When the AggAp setting from Impostazioni is true, Button1's click handler runs now,
            ' inside this load and so inside the outer Try. The schema steps after this point have
            ' not yet run when it does.
            If AggAp = True Then

                Button1.PerformClick()
            End If

            If GestioneDB.controlla("SELECT [CompGioPrima] FROM [SediMensiliGiornaliere]", percorso) Then

            Else
                sql2 = "ALTER TABLE [SediMensiliGiornaliere] ADD COLUMN [CompGioPrima] Numeric NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                ' SQLite accepts ADD without the COLUMN keyword, so these two statements add
                ' columns just as the first one does.
                sql2 = "ALTER TABLE [SediMensiliGiornaliere] ADD [CompGioDopo] Numeric NULL"
                GestioneDB.Aggiorna(sql2, percorso)
                sql2 = "ALTER TABLE [SediMensiliGiornaliere] ADD [TotComp] Numeric NULL"
                GestioneDB.Aggiorna(sql2, percorso)
            End If

            ' skill and valtato installations enable the extra grids, buttons and Timer2, and
            ' create the per-site clocking table. All other installations only widen DataGridView7
            ' to the form width.
            If Opzione = "skill" Or Opzione = "valtato" Then
                DataGridView8.Enabled = True
                DataGridView10.Enabled = True
                DataGridView11.Visible = True
                Button22.Enabled = True
                Button23.Visible = True
                Button25.Visible = True

                ImportaIDatiDaVecchioDBToolStripMenuItem.Visible = True
                ' Timer2 is started here, so its ticks begin only after every earlier schema step
                ' has completed.
                Timer2.Start()
                SediCalnorixOpzioneTimbraturaMenuItem.Visible = True
                If GestioneDB.controlla("SELECT * FROM [TimbraturaPersonalizzataSedeCalnorix]", percorso) Then

                Else
                    Dim sql2020 As String = "CREATE TABLE [TimbraturaPersonalizzataSedeCalnorix] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Sede] varChar(200) null);"
                    GestioneDB.Aggiorna(sql2020, percorso)
                End If
            Else
                DataGridView7.Width = Me.Width - 5
            End If
            Try
                If System.IO.File.Exists(Application.StartupPath & "\inserisciassenze1.txt") Then
                    ' inserisciassenze1.txt only needs to exist; its contents are never read.
                    inserisciorediassenza = True
                End If

            Catch ex As Exception

            End Try

            If Opzione = "skill" Or Opzione = "valtato" Then


            End If
            ' On valtato installations, every start empties the festivi table.
            If Opzione = "valtato" Then
                Dim sql As String = "Delete from festivi"
                GestioneDB.Aggiorna(sql, PercorsoDatabase)
                If GestioneDB.controlla("SELECT * FROM [FestiviCalnorix]", percorso) Then

                Else
                    ' FestiviCalnorix is created empty, with day and month numbers but no year
                    ' column.
                    Dim sql2020 As String = "CREATE TABLE [FestiviCalnorix] ([ID] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [Giorno] integer null, [Mese] integer null);"
                    GestioneDB.Aggiorna(sql2020, percorso)
                End If

            End If

        Catch ex As Exception
            ' Any unhandled error from the steps above ends up here: a general notice, then the
            ' full exception text. The remaining steps are skipped, but the handler returns
            ' normally, so the form still opens.
            MsgBox("Errore apertura programma - contattare elralin")
            MsgBox(ex.ToString)
        End Try

    End Sub

#Region "Timbrature"

#End Region

End Class
