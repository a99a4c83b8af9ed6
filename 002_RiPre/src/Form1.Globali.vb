' Holds the form's shared settings and working state, and the routines that load them.
' aggiornaGlobali reads Impostazioni.txt and the optional Imp2–Imp5 files from the startup folder.
' OrarioMensile fills the Mensile day table for the year and month shown in ComboBox2 and
' ComboBox3. AggQual, aggqual2 and ElencoAziende fill combo boxes from the SQLite file at
' PercorsoDatabase. Opzione must be set before aggiornaGlobali runs, and pivaSel before AggQual,
' because each reads that value when it is called.
Imports System.Data.SQLite

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Local SQLite file in the startup folder, opened by OrarioMensile (through Seleziona),
    ''' AggQual, aggqual2 and ElencoAziende.
    ''' </summary>
    Friend PercorsoDatabase As String = Application.StartupPath & "\Presenze.s3db"

    Dim dtFil1 As New DataTable
    Dim dtFil5 As New DataTable
    Dim dtFil3 As New DataTable
    Dim dtFil4 As New DataTable
    Dim dtFil6 As New DataTable
    Dim dtFil7 As New DataTable
    Dim dtFil8 As New DataTable
    Dim dtFil9 As New DataTable

    Dim dtfilappoggio As New DataTable

    Dim evita As Boolean = False


    Dim extramese As Boolean = False

    Friend stringacon As String = "Server=tcp:sqlserver.example,1433;Initial Catalog=DB_26962_2012;Persist Security Info=False;User ID=<USER>;Password=<PASSWORD>;MultipleActiveResultSets=False;Encrypt=True;TrustServerCertificate=False;Connection Timeout=60;"


    Friend quantotolleri As Short = 0
    Friend MinimoExtra As Double = 0


    Friend insTimbManc As Boolean = True

    Friend tuttincongrui As Boolean = False

    Friend keyword As String = "<KEYWORD>"

    Friend cartelapert As Boolean = False

    Friend InOut As Boolean = False

    Friend Buoni As String = "No"

    Friend BuoniOre As Double = 0
    Friend BuoniOre2 As Double = 0

    Friend OreSettimanali As Boolean = False

    Friend InibAssenze As Boolean = False

    Friend filereport As String = ""
    Friend PercorsoGP As String = ""

    Friend AggAp As Boolean = False
    Friend AggCart As Boolean = False
    Friend AggCart2 As Boolean = False

    Friend ultimoggMod As Short = 0

    Friend ultimoggMod2 As Short = 0


    Friend MeseIniziale As String = "01"


    Friend InOutID As String = ""

    ''' <summary>
    ''' Set to True by aggiornaGlobali when the first line of Imp5.txt is "True"; it is never reset
    ''' to False there, so a True value survives later calls.
    ''' </summary>
    Friend VediMinuti As Boolean = False
    Friend SoloRipCom As Boolean = False
    Friend FileErrato As Boolean = False
    Friend Interrompi As Boolean = False
    ''' <summary>
    ''' Set only by aggiornaGlobali, when Imp2.txt's first line is "True" and FrazioneOraria is not
    ''' 1; like the other Imp flags, it is never cleared there.
    ''' </summary>
    Friend ArrotEcc As Boolean = False
    Friend NoExtraPausa As Boolean = False


    Friend Tipo As String = ""
    ''' <summary>
    ''' aggiornaGlobali compares this with "valtato" and "skill", so it must be set before that call
    ''' to affect TolleranzaRitardo.
    ''' </summary>
    Friend Opzione As String = ""

    Friend CancellaPresenti As Boolean = True

    ''' <summary>
    ''' Day table filled by OrarioMensile, indexed by day of month (Giorno). Columns 0–5 hold entry,
    ''' break out, break return, exit, total hours, and the column-10 value as text.
    ''' </summary>
    Private Mensile(31, 5) As String

    Friend saltapausa As Boolean = False

    Friend datomodificato As Boolean = False

    Friend oreGiornaliere2gg(6) As Double

    Private settimanagg(6) As Boolean
    Private settimana2gg(6) As Boolean

    Private Mensilegg(31, 5) As String

    Private codmensilegg As String = ""

    Private nonSelezionaregg As Boolean = False


    Private codiceOrariogg As String = ""

    Private qualgg As String = ""

    Private idlavgg As String = ""

    Friend commessefacch As Boolean = False


    Private tolleranzaentrata As Boolean = False
    Private minutitolleranzaentrata As String = "0"

    Friend minimostraordinari As String = ""
    Private mydataset8 As New DataSet

    Private inserisciorediassenza As Boolean = False

    Friend ModificatiWilliam As String = ""


    Private daaggiornamento As Boolean = False

    Private aggiornamentoautomatico As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Rebuilds Mensile from the OrariMensili rows whose description matches codiceme, for the
    ''' selected year and month; ends with every cell empty when no query runs.
    ''' </summary>
    Public Sub OrarioMensile(ByVal codiceme As String)
        Dim QualeOrarioFisso As String = ""

        Dim dsorari As New DataSet

        Dim oretot As Double

        Dim entr1 As String
        Dim uscpausa1 As String
        Dim entrpausa1 As String
        Dim uscita1 As String

        Dim oretotstr As String

        Dim vuoto As String

        Dim i As Short

        Dim annoSel As Integer
        Dim meseSel As Integer

        Try

            ' An empty code leaves QualeOrarioFisso empty, which skips the query below.
            If codiceme = "" Then
            Else
                QualeOrarioFisso = codiceme
            End If

        Catch ex As Exception

        End Try

        ' All 32 rows are cleared first, so days with no row in the month keep nothing from a
        ' previous call.
        For i = 0 To 31
            Mensile(i, 0) = ""
            Mensile(i, 1) = ""
            Mensile(i, 2) = ""
            Mensile(i, 3) = ""
            Mensile(i, 4) = ""
            Mensile(i, 5) = ""

        Next


        ' Both combo texts must parse as invariant-culture integers, e.g. " 7 " trims to 7;
        ' otherwise Mensile stays cleared.
        If QualeOrarioFisso <> "" AndAlso Integer.TryParse(ComboBox2.Text.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, annoSel) AndAlso Integer.TryParse(ComboBox3.Text.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, meseSel) Then


            Dim indiceorarioSplittato As Short = 0

            ' Single quotes in the description are doubled to fit the quoted SQL literal; rows
            ' come back ordered by Giorno.
            dsorari = Seleziona("Select * from OrariMensili WHERE Anno = " & annoSel.ToString(Globalization.CultureInfo.InvariantCulture) & " AND Mese = " & meseSel.ToString(Globalization.CultureInfo.InvariantCulture) & " AND Descrizione = '" & QualeOrarioFisso.Replace("'", "''") & "' Order By Giorno", PercorsoDatabase, "")



            ' Each row goes to the slot given by its Giorno value, so slot 0 is never filled and
            ' a day with no row stays empty.
            For i = 0 To dsorari.Tables(0).Rows.Count() - 1

                entr1 = ""
                uscpausa1 = ""
                entrpausa1 = ""
                uscita1 = ""
                oretotstr = ""
                vuoto = ""

                ' Two-shift day: total = (col9 − col8) + (col7 − col6) via Ore2Double. E.g. values
                ' 8, 12, 14, 18 give (18−14)+(12−8) = 8, stored as text.
                If dsorari.Tables(0).Rows(i)(8).ToString <> "" And dsorari.Tables(0).Rows(i)(9).ToString <> "" Then

                    oretotstr = Ore2Double(dsorari.Tables(0).Rows(i)(9).ToString) - Ore2Double(dsorari.Tables(0).Rows(i)(8).ToString) + Ore2Double(dsorari.Tables(0).Rows(i)(7).ToString) - Ore2Double(dsorari.Tables(0).Rows(i)(6).ToString)

                    ' Element 1 after splitting on spaces is the time part of a date-time value; a
                    ' value with no space throws IndexOutOfRangeException to the caller.
                    Dim entrmatt As String() = dsorari.Tables(0).Rows(i)(6).ToString.Split(" ")
                    entr1 = entrmatt(1)

                    Dim entrpaupom As String() = dsorari.Tables(0).Rows(i)(8).ToString.Split(" ")
                    entrpausa1 = entrpaupom(1)

                    ' A 7-character time such as "8:00:00" becomes "08:00:00", so every stored
                    ' time is 8 characters.
                    If entr1.Length = 7 Then
                        entr1 = "0" & entr1
                    End If

                    If entrpausa1.Length = 7 Then
                        entrpausa1 = "0" & entrpausa1
                    End If

                    Dim uscpaumatt As String() = dsorari.Tables(0).Rows(i)(7).ToString.Split(" ")
                    uscpausa1 = uscpaumatt(1)

                    Dim uscpompom As String() = dsorari.Tables(0).Rows(i)(9).ToString.Split(" ")
                    uscita1 = uscpompom(1)

                    If uscpausa1.Length = 7 Then
                        uscpausa1 = "0" & uscpausa1
                    End If


                    If uscita1.Length = 7 Then
                        uscita1 = "0" & uscita1
                    End If

                ElseIf dsorari.Tables(0).Rows(i)(6).ToString <> "" And dsorari.Tables(0).Rows(i)(7).ToString <> "" Then
                    ' Single-shift day: only columns 6 and 7 are set, total = col7 − col6, and the
                    ' afternoon cells stay empty.
                    oretotstr = Ore2Double(dsorari.Tables(0).Rows(i)(7).ToString) - Ore2Double(dsorari.Tables(0).Rows(i)(6).ToString)



                    Dim entrmatt As String() = dsorari.Tables(0).Rows(i)(6).ToString.Split(" ")
                    entr1 = entrmatt(1)

                    Dim uscpaumatt As String() = dsorari.Tables(0).Rows(i)(7).ToString.Split(" ")
                    uscpausa1 = uscpaumatt(1)

                    If uscpausa1.Length = 7 Then
                        uscpausa1 = "0" & uscpausa1
                    End If

                    If entr1.Length = 7 Then
                        entr1 = "0" & entr1
                    End If

                    'fine turno unico

                ElseIf dsorari.Tables(0).Rows(i)(10).ToString <> "" Then
                    ' No times but a column-10 value: CDbl parses it (throwing on non-numeric
                    ' text) and it is kept as text in column 5.
                    vuoto = CDbl(dsorari.Tables(0).Rows(i)(10).ToString)

                Else
                    ' With no usable column, all six cells for the day stay empty strings.
                    oretot = 0

                End If

                ' The day slot comes from the Giorno column, not the loop index; a Giorno outside
                ' 0–31 throws IndexOutOfRangeException.
                Dim giornoSlot As Integer = CInt(dsorari.Tables(0).Rows(i)("Giorno"))
                Mensile(giornoSlot, 0) = entr1
                Mensile(giornoSlot, 1) = uscpausa1
                Mensile(giornoSlot, 2) = entrpausa1
                Mensile(giornoSlot, 3) = uscita1
                Mensile(giornoSlot, 4) = oretotstr
                Mensile(giornoSlot, 5) = vuoto
            Next


        End If

    End Sub


    ''' <summary>
    ''' Impostazioni.txt must exist and its first line must hold at least 9 backslash-separated
    ''' fields. A missing file or a short line throws to the caller; the file is closed either way.
    ''' </summary>
    Public Sub aggiornaGlobali()
        Dim InpFile1 As New System.IO.StreamReader(Application.StartupPath & "\Impostazioni.txt")
        Try

        Dim a1 As String = InpFile1.ReadLine

        Dim strA1 As String() = a1.Split("\")

        ' Field 0 sets both FrazioneOraria and FrazioneOrariaPrincipale; CInt throws on
        ' non-numeric text.
        FrazioneOraria = CInt(strA1(0))

        FrazioneOrariaPrincipale = CInt(strA1(0))

        ' Field 1 must still parse as an integer, but TolleranzaRitardo ends as 0 unless Opzione
        ' is "valtato" or "skill", which gives "05".
        TolleranzaRitardo = CInt(strA1(1))
        TolleranzaRitardo = 0

        If Opzione = "valtato" Or Opzione = "skill" Then
            TolleranzaRitardo = "05"
        End If

        CodiceUtentePred = CInt(strA1(2))

        PIVAPredefinita = strA1(3)

        CodiceOrario = CInt(strA1(4))

        str1 = strA1(5)
        str2 = strA1(6)

        ' Fields 7 and 8 are taken as path text without checks.
        PercorsoDB = strA1(7)
        PercorsoStampe = strA1(8)

        Dim a2 As String = InpFile1.ReadLine

        Finally
        InpFile1.Close()
        End Try

        ' Imp2–Imp5 are optional: a missing file or bad content is caught by its own Try and
        ' leaves that flag unchanged.
        Try
            Dim InpFile2 As New System.IO.StreamReader(Application.StartupPath & "\Imp2.txt")
            Dim a22 As String = InpFile2.ReadLine
            ' Depends on FrazioneOraria having just been read from Impostazioni.txt, so this block
            ' must stay after the first one.
            If a22 = "True" And FrazioneOraria <> 1 Then
                ArrotEcc = True
            End If
            InpFile2.Close()
        Catch ex As Exception

        End Try

        Try
            Dim InpFile3 As New System.IO.StreamReader(Application.StartupPath & "\Imp3.txt")

            Dim a23 As String = InpFile3.ReadLine
            If a23 = "True" Then
                NoExtraPausa = True
            End If

            ' The second line of Imp3.txt becomes PausaMin; if it fails to parse, NoExtraPausa may
            ' already be True when the catch runs.
            PausaMin = CInt(InpFile3.ReadLine)

            InpFile3.Close()
        Catch ex As Exception

        End Try


        Try
            Dim InpFile4 As New System.IO.StreamReader(Application.StartupPath & "\Imp4.txt")
            Dim a22 As String = InpFile4.ReadLine
            If a22 = "True" Then
                SoloRipCom = True
            End If
            InpFile4.Close()
        Catch ex As Exception

        End Try

        Try
            Dim InpFile5 As New System.IO.StreamReader(Application.StartupPath & "\Imp5.txt")
            Dim a22 As String = InpFile5.ReadLine
            If a22 = "True" Then
                VediMinuti = True
            End If
            InpFile5.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds column 0 of each Inail row whose CodiceAzienda equals pivaSel (Nothing becomes "") to
    ''' ComboBox5. It does not clear the list first, so each call appends. Errors are swallowed,
    ''' keeping any items already added.
    ''' </summary>
    Public Sub AggQual()
        Try


            Dim percorso As String

            percorso = PercorsoDatabase
            Dim ConnessioneEsterno2 = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorso)

            Dim mysql2 As String

            mysql2 = "SELECT * FROM Inail WHERE CodiceAzienda = @piva"

            Dim da As New SQLiteDataAdapter(mysql2, ConnessioneEsterno2)
            da.SelectCommand.Parameters.AddWithValue("@piva", If(pivaSel, ""))
            Dim cmd As SQLiteCommand = New SQLiteCommand(mysql2, ConnessioneEsterno2)


            Dim ds As New DataSet

            ' Fill opens the closed connection itself and closes it afterwards.
            da.Fill(ds, "Inail")

            Dim iii As Integer


            For iii = 0 To ds.Tables(0).Rows.Count - 1
                ComboBox5.Items.Add(ds.Tables(0).Rows(iii)(0).ToString)
            Next

        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' Appends column 1 of every Qualifica row to ComboBox4 without clearing it; unlike AggQual,
    ''' errors go to the caller.
    ''' </summary>
    Public Sub aggqual2()
        Dim percorso As String
        percorso = PercorsoDatabase
        Dim ConnessioneEsterno2 = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorso)
        Dim mysql2 As String

        mysql2 = "SELECT * FROM Qualifica"

        Dim da As New SQLiteDataAdapter(mysql2, ConnessioneEsterno2)
        Dim cmd As SQLiteCommand = New SQLiteCommand(mysql2, ConnessioneEsterno2)

        Dim ds As New DataSet

        da.Fill(ds, "Qualifica")

        Dim iii As Integer
        For iii = 0 To ds.Tables(0).Rows.Count - 1
            ComboBox4.Items.Add(ds.Tables(0).Rows(iii)(1).ToString)
        Next
    End Sub

    ''' <summary>
    ''' Menu handlers that show the default instances of Form2, Form3 and Form4.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Form2.Show()


    End Sub

    Private Sub UtentiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Form3.Show()
    End Sub

    Private Sub AziendaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Form4.Show()
    End Sub

    ''' <summary>
    ''' Keeps the query result in dsAziende and refills ComboBox1 from column 1. After the clear,
    ''' combo index i matches dsAziende row i.
    ''' </summary>
    Public Sub ElencoAziende()
        dsAziende = Seleziona("SELECT * FROM [Aziende]", PercorsoDatabase, "")
        ComboBox1.Items.Clear()


        Dim i As Short
        For i = 0 To dsAziende.Tables(0).Rows.Count() - 1

            ComboBox1.Items.Add(dsAziende.Tables(0).Rows(i)(1).ToString)

        Next


    End Sub


End Class
