Imports System
Imports System.IO
Imports System.Data
Imports System.Data.Common
Imports System.Data.SQLite

Public Class Form14
    Private CodiceOrario As Integer

    ''' <summary>
    ''' Reads every row of Assenze and appends its second column (index 1) to ComboBox3, which is
    ''' the cause list used when saving. The items are never cleared first, so each extra call adds
    ''' duplicate entries. Fill opens and closes the connection by itself.
    ''' </summary>
    Public Sub AggiornaCombo()
        Dim SQLCmd As String = ""
        Dim PercDatabase As String = Form1.PercorsoDatabase
        SQLCmd = "SELECT * FROM Assenze"
        Dim TConnect As SQLiteConnection
        TConnect = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercDatabase)
        Dim TAdapter As SQLiteDataAdapter = New SQLiteDataAdapter(SQLCmd, TConnect)
        Dim TDataSet As New DataSet()
        TAdapter.Fill(TDataSet, "Assenze")
        For Each row As DataRow In TDataSet.Tables(0).Rows
            ComboBox3.Items.Add(row.Item(1).ToString)
        Next
    End Sub
    ''' <summary>
    ''' Fills the cause list once, when the form first loads.
    ''' </summary>
    Private Sub Form14_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AggiornaCombo()
        Dim a As Integer = 0
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form8.Show()
        Form8.Focus()
        ' Shows Form8, brings it to the front and writes "2" into its TextBox6.
        Form8.TextBox6.Text = "2"

    End Sub

    ''' <summary>
    ''' Reloads DataGridView1 with the AssenzeGiorni rows for the employee code in TextBox4. The
    ''' month in ComboBox7 and the year in ComboBox6 narrow the list only when an item is selected.
    ''' For example, with no year chosen and month "3", the query ends "AND Mese = 3". Any error
    ''' leaves the grid as it was.
    ''' </summary>
    Private Sub aggiorna()
        'carico i dettagli
        Dim SQLCmd As String = ""
        ' The branch is chosen by SelectedIndex, but the value put into the query is the combo's
        ' Text.
        If ComboBox6.SelectedIndex = -1 And ComboBox7.SelectedIndex = -1 Then
            SQLCmd = "SELECT * FROM AssenzeGiorni WHERE CodDip = @CodDip"
        ElseIf ComboBox6.SelectedIndex = -1 Then
            SQLCmd = "SELECT * FROM AssenzeGiorni WHERE CodDip = @CodDip AND Mese = " & ComboBox7.Text
        ElseIf ComboBox7.SelectedIndex = -1 Then
            SQLCmd = "SELECT * FROM AssenzeGiorni WHERE CodDip = @CodDip AND Anno = " & ComboBox6.Text
        Else
            SQLCmd = "SELECT * FROM AssenzeGiorni WHERE CodDip = @CodDip AND Mese = " & ComboBox7.Text & " AND Anno = " & ComboBox6.Text
        End If
        Dim PercDatabase As String = Form1.PercorsoDatabase
        Dim Tconnect As SQLiteConnection
        Tconnect = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercDatabase)
        Dim Adapter As SQLiteDataAdapter = New SQLiteDataAdapter(SQLCmd, Tconnect)
        ' The employee code is bound as a parameter, while month and year are pasted into the SQL
        ' text.
        Adapter.SelectCommand.Parameters.AddWithValue("@CodDip", TextBox4.Text)
        Dim Com As SQLiteCommand = New SQLiteCommand(SQLCmd, Tconnect)
        Dim Ds As New DataSet()
        Try
            ' The connection is opened explicitly, so Fill leaves it open; the Finally block
            ' closes it whatever happens.
            Tconnect.Open()
            Adapter.Fill(Ds, "AssenzeGiorni")
            Dim Dt As DataTable = Ds.Tables(0)
            DataGridView1.DataSource = Dt
            DataGridView1.AutoResizeColumns()

        Catch ex As Exception
        Finally
            Tconnect.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the first selected grid row into the edit fields by cell position. Cell 0 is the
    ''' record ID, kept in TextBox6 so that Button3 and Button4 target that record. Cells 2, 3 and 4
    ''' fill the year, month and day of both the start and the end date. Cells 5 and 6 fill the
    ''' cause and the hours. With no row selected, SelectedRows(0) throws, and the empty Catch
    ''' leaves the fields unchanged.
    ''' </summary>
    Private Sub DataGridView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        Try
            TextBox6.Text = DataGridView1.SelectedRows(0).Cells(0).Value
            ComboBox5.Text = DataGridView1.SelectedRows(0).Cells(2).Value.ToString
            ComboBox2.Text = DataGridView1.SelectedRows(0).Cells(2).Value.ToString
            ComboBox4.Text = DataGridView1.SelectedRows(0).Cells(3).Value.ToString
            ComboBox1.Text = DataGridView1.SelectedRows(0).Cells(3).Value.ToString
            TextBox1.Text = DataGridView1.SelectedRows(0).Cells(4).Value
            ComboBox3.Text = DataGridView1.SelectedRows(0).Cells(5).Value.ToString
            TextBox2.Text = DataGridView1.SelectedRows(0).Cells(6).Value.ToString
        Catch
        End Try
    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        nuovo()
    End Sub
    ''' <summary>
    ''' Clears every edit field, including the ID in TextBox6. The next save therefore looks up
    ''' existing absences by employee and date instead of by ID.
    ''' </summary>
    Public Sub nuovo()
        TextBox6.Text = ""
        ComboBox5.Text = ""
        ComboBox4.Text = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
        ComboBox2.Text = ""
        ComboBox1.Text = ""
        TextBox3.Text = ""
        ComboBox3.Text = ""
    End Sub

    ''' <summary>
    ''' Deletes every selected grid row by the ID in its cell 0, all over one connection, then
    ''' reloads the grid and clears the fields. TextBox6 only has to be non-empty: the rows deleted
    ''' are the selected ones, not just the one whose ID is shown. Only AssenzeGiorni is touched;
    ''' the Cartellino columns written by Button3 are left as they are.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If TextBox6.Text <> "" Then
            Try
                Dim Resp As MsgBoxResult = MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo)
                If Resp = MsgBoxResult.Yes Then
                    Dim Stringa As String
                    Dim PercDatabase As String = Form1.PercorsoDatabase
                    Using Connect As SQLiteConnection = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercDatabase)
                    Connect.Open()
                    Dim i As Short = 0
                    For i = 0 To DataGridView1.SelectedRows.Count - 1
                        Stringa = "Delete FROM AssenzeGiorni WHERE ID = " & DataGridView1.SelectedRows(i).Cells(0).Value
                        Dim Com = New SQLiteCommand(Stringa, Connect)
                        Dim s As Integer = Com.ExecuteNonQuery()
                    Next
                    ' aggiorno la datagrid
                    Connect.Close()
                    End Using
                    aggiorna()
                    nuovo()
                End If
            Catch ex As Exception
                MsgBox("errore " & ex.Message)
            End Try
        Else
            MsgBox("E' necessario selezionare un'utente prima di effettuare una cancellazione")
        End If
    End Sub

    ''' <summary>
    ''' Turns the time-of-day part of a Date into decimal hours and ignores the date part. For
    ''' example, 7:30:36 gives 7 + 30/60 + 36/3600 ≈ 7.51. Button3 calls Form10's Ore2Double, not
    ''' this one.
    ''' </summary>
    Public Function Ore2Double(ByVal tempo As Date) As Double
        Dim tmp As Double
        tmp = Val(DatePart("h", tempo))
        tmp = tmp + Val(DatePart("n", tempo)) / 60
        tmp = tmp + Val(DatePart("s", tempo)) / 3600
        Return (tmp)
    End Function
    ''' <summary>
    ''' Creates the monthly card: one Cartellino row per day of the month, with zero hours and empty
    ''' causes. Each row is sent through its own GestioneDB.Aggiorna call, so February 2024 means 29
    ''' inserts.
    ''' </summary>
    Public Sub creaCart(ByVal anno As Short, ByVal mese As Short, ByVal codice As String)
        Dim data As Date = "01" & "/" & mese & "/" & anno
        Dim ndg As Short = DateTime.DaysInMonth(anno, mese)
        For i As Short = 1 To ndg
            Dim Cartstringa As String
            ' The code is quoted as text, and GiornoSet receives whatever Form1.GiornoSettimana
            ' returns for day i.
            Cartstringa = "INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, GiornoSet, Ordinarie, Straordinarie, OreAss1, OreAss2, TipoStraord, Assenza1, Assenza2) " & _
            "VALUES ('" & codice & "', " & anno & ", " & mese & ", " & i & ", '" & Form1.GiornoSettimana(i, mese, anno) & "', 0, 0, 0, 0, '', '', '')"
            GestioneDB.Aggiorna(Cartstringa, Form1.PercorsoDatabase, "")
        Next
    End Sub

    ''' <summary>
    ''' Saves an absence for every day from the start date to the end date. First it validates the
    ''' fields and reads the employee's OrariLavoro row, which gives the daily hours and the
    ''' working-day flags. Then, for each day, it makes sure the month's Cartellino rows exist,
    ''' skips non-working days and holidays, and inserts or updates an AssenzeGiorni record. Finally
    ''' it writes the cause and hours into that day's Cartellino absence columns.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim continua As Boolean = True
        Dim Resp As MsgBoxResult = MsgBox("Vuoi inserire le assenze dal " & TextBox1.Text & "/" & ComboBox4.Text & " al " & TextBox3.Text & "/" & ComboBox1.Text & "?", MsgBoxStyle.YesNo)
        If Resp = MsgBoxResult.Yes Then
            Try
                ' Nine fields must be non-empty; the schedule code in TextBox5 is not checked
                ' here.
                If TextBox1.Text <> "" And TextBox3.Text <> "" And TextBox2.Text <> "" And ComboBox4.Text <> "" And ComboBox5.Text <> "" And ComboBox1.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And TextBox4.Text <> "" Then

                Else
                    MsgBox("Compilare tutti i campi")
                    Exit Sub
                End If
                Dim dataok As Boolean = False
                ' The Date is parsed from day/month/year text by implicit conversion under the
                ' current culture. For example, "5", "3", "2024" becomes "5/3/2024", which means 5
                ' March only in a culture that reads the day first. Bad input throws and is
                ' reported at the final Catch.
                Dim DtStart As Date = TextBox1.Text & "/" & ComboBox4.Text & "/" & ComboBox5.Text
                Dim DTEnd As Date = TextBox3.Text & "/" & ComboBox1.Text & "/" & ComboBox2.Text
                ' An end date before the start date sets continua to False, which leads to the
                ' "Compilare tutti i campi" message instead of saving.
                If DtStart <= DTEnd Then
                    continua = True ' resetto la variabile in caso di prosecuzione manuale del controllo
                Else
                    continua = False
                End If
                If continua Then
                    Dim SQLCmd As String = ""
                    SQLCmd = "SELECT * FROM OrariLavoro"
                    Dim Tconnect As SQLiteConnection
                    Tconnect = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
                    Dim Adapter As SQLiteDataAdapter = New SQLiteDataAdapter(SQLCmd, Tconnect)
                    Dim Ds As New DataSet()
                    Adapter.Fill(Ds, "OrariLavoro")

                    ' Seven flags, indexes 0 to 6, one for each schedule column 5 to 11.
                    Dim OreLav(6) As Boolean
                    Dim gior As Integer
                    Dim presenzeGIOR As Double
                    Dim messaggio As String = ""

                    ' Uses the first OrariLavoro row whose column 0 equals TextBox5. With no
                    ' match, every flag stays False and presenzeGIOR stays 0, so every day in the
                    ' range is skipped, apart from the stete.txt case below.
                    For Each row As DataRow In Ds.Tables(0).Rows
                        If row.Item(0) = TextBox5.Text Then
                            ' prendo le casse dell'utente e la faccio diventare un array di valori true e false
                            For gior = 0 To 6
                                OreLav(gior) = False
                            Next
                            If row.Item(2).ToString = "" Then
                            Else
                                ' With a second interval, daily hours are (col4 − col3) + (col2 −
                                ' col1). For example, 8:00–12:00 plus 13:00–17:00 gives 4 + 4 = 8.
                                If IsDate(row.Item(3).ToString) And IsDate(row.Item(4).ToString) Then
                                    presenzeGIOR = Form10.Ore2Double(CDate(row.Item(4).ToString)) - Form10.Ore2Double(CDate(row.Item(3).ToString)) + Form10.Ore2Double(CDate(row.Item(2).ToString)) - Form10.Ore2Double(CDate(row.Item(1).ToString))
                                Else
                                    presenzeGIOR = Form10.Ore2Double(CDate(row.Item(2).ToString)) - Form10.Ore2Double(CDate(row.Item(1).ToString))
                                End If
                            End If
                            For gior = 0 To 6
                                ' "x" marks a working day without giving hours, and it suppresses
                                ' the over-hours warning. messaggio keeps the value from the last
                                ' non-empty day column.
                                If row.Item(gior + 5).ToString = "x" Then
                                    OreLav(gior) = True
                                    messaggio = "x"
                                Else
                                    If row.Item(gior + 5).ToString = "" Then
                                    Else
                                        ' A numeric day column marks a working day. Its number
                                        ' becomes the daily hours only if no hours were derived
                                        ' from the times; the first such column wins.
                                        If presenzeGIOR = 0 Then
                                            presenzeGIOR = CDbl(row.Item(gior + 5).ToString)
                                        End If
                                        OreLav(gior) = True
                                        messaggio = ""
                                    End If
                                End If
                            Next
                            Exit For
                        End If
                    Next
                    ' For example, 7.516666 becomes 7.52, the value later compared with the
                    ' entered hours.
                    presenzeGIOR = Math.Round(presenzeGIOR, 2)
                    Dim EsisteAssenza As Boolean = False ' determina la modalita di utilizzo: se false si crea un nuovo record se true si modifica un record esistente
                    Dim TConnect2 As SQLiteConnection = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
                    Dim TConnect3 As SQLiteConnection
                    dataok = False
                    ' creo la dataset delle festivita che viene controllato per ogni giorno lavorativo partendo dalla data inizio fino alla data prevista di fine assenza
                    Dim TAdapter3 As SQLiteDataAdapter
                    Dim TDataset3 As New DataSet()
                    Dim SqlCmd3 As String = ""
                    Dim giorasscode As Integer

                    SqlCmd3 = "SELECT * FROM Festivi"
                    TConnect3 = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)

                    TAdapter3 = New SQLiteDataAdapter(SqlCmd3, TConnect3)
                    ' Holidays are loaded once, before the loop, and reused for every day.
                    TAdapter3.Fill(TDataset3, "Festivi")

                    ' The loop runs at least once and stops after the day equal to DTEnd. That day
                    ' is always reached because DtStart <= DTEnd was checked earlier.
                    Do
                        ' controllo se esiste il cartellino sul database altrimenti lo creo!
                        Dim Ds2 As New DataSet()
                        ' The month's card is checked on every pass, but rows are only created
                        ' when the query returns none.
                        Ds2 = GestioneDB.Seleziona("SELECT * FROM Cartellino WHERE CodDip = '" & TextBox4.Text & "' AND Anno = " & DtStart.Year & " AND Mese = " & DtStart.Month, Form1.PercorsoDatabase, "")
                        ' A result with no tables is treated the same as an empty month.
                        If Ds2.Tables.Count = 0 Then
                            ' non esiste proprio la tabella quindi non posso leggere il datarow
                            creaCart(DtStart.Year, DtStart.Month, TextBox4.Text)
                        Else
                            If Ds2.Tables(0).Rows.Count = 0 Then
                                creaCart(DtStart.Year, DtStart.Month, TextBox4.Text)
                            End If
                        End If
                        ' 0 means no existing absence record was found for this day.
                        giorasscode = 0
                        Dim immessoGIOR As Double = 0
                        Dim festivita As Boolean = False


                        EsisteAssenza = False

                        ' Holidays match on day (column 1) and month (column 2) only, so each
                        ' Festivi row applies in every year.
                        For Each rowas As DataRow In TDataset3.Tables(0).Rows
                            If rowas.Item(1) = DtStart.Day And _
                                rowas.Item(2) = DtStart.Month Then
                                festivita = True
                            End If
                        Next
                        ' GiornoSettimana2's result indexes OreLav, so it must fall between 0 and
                        ' 6; anything else throws and is reported at the final Catch.
                        If Not OreLav(Form1.GiornoSettimana2(DtStart.Day, DtStart.Month, DtStart.Year)) Or festivita Then 'se non lavora non va modificato il cartellino ma solo l'eventuale assenza
                            ' When stete.txt exists in the startup folder and the cause is
                            ' "malattia" in any letter case, non-working days and holidays are
                            ' still saved. Otherwise they jump straight to the date step.
                            If IO.File.Exists(Application.StartupPath & "\stete.txt") = True Then
                                If ComboBox3.Text.ToLower = "malattia" Then
                                Else
                                    GoTo Modifica1
                                End If
                            Else
                                GoTo Modifica1
                            End If
                        Else
                            ' The text is converted to Double for the comparison. Choosing No ends
                            ' the whole save, and days written in earlier passes stay written.
                            If TextBox2.Text > presenzeGIOR Then
                                If messaggio = "x" Then
                                Else
                                    Dim resp2 As MsgBoxResult = MsgBox("Il numero di ore di assenza è superiore alle ore lavorative giornaliere, salvare comunque?" & vbCrLf & "Attenzione, se il nominativo ha un orario diverso in base al giorno premere si.", MsgBoxStyle.YesNo)
                                    If resp2 = MsgBoxResult.Yes Then

                                    Else
                                        Exit Sub
                                    End If
                                End If
                            End If
                        End If
Modifica:
                        Dim SQLCmd2 As String

                        ' verificare che non esista già un'assenza nello stesso giorno
                        If TextBox6.Text = "" Then
                            ' Without an ID, the query looks for absences of this employee on this
                            ' date. With an ID, every day of the range looks at that same record.
                            SQLCmd2 = "SELECT * FROM AssenzeGiorni WHERE Coddip = " & CInt(TextBox4.Text) & " AND Anno = " & DtStart.Year & " AND Mese = " & DtStart.Month & " AND Giorno = " & DtStart.Day
                        Else
                            SQLCmd2 = "SELECT * FROM AssenzeGiorni WHERE ID = " & CInt(TextBox6.Text)
                        End If
                        Dim TAdapter2scr As SQLiteDataAdapter = New SQLiteDataAdapter(SQLCmd2, TConnect2)
                        Dim Com As SQLiteCommand = New SQLiteCommand(SQLCmd2, TConnect2)
                        Dim TDataSet2scr As New DataSet()

                        TAdapter2scr.Fill(TDataSet2scr, "AssenzeGiorni")

                        ' For one match, the code remembers its ID and hours. If the entered hours
                        ' equal the full daily hours, it overwrites that record without asking.
                        ' Otherwise the user picks Yes to modify it or No to add a second absence.
                        If TDataSet2scr.Tables(0).Rows.Count = 1 Then
                            giorasscode = TDataSet2scr.Tables(0).Rows(0).Item(0)
                            immessoGIOR = TDataSet2scr.Tables(0).Rows(0).Item(6) 'ore di assenza della prima assenza nel giorno selezionato
                            If CDbl(TextBox2.Text) = presenzeGIOR Then
                                immessoGIOR = 0
                                EsisteAssenza = True
                                GoTo NextATTRIBUTE
                            End If
                            Dim resp2 As MsgBoxResult = MsgBox("Esiste già un'assenza per il giorno selezionato, premere 'Si' per modificare l'assenza presente, premere 'No' per aggiungere un ulteriore assenza nello stesso giorno", MsgBoxStyle.YesNo)
                            If resp2 = MsgBoxResult.Yes Then

                                EsisteAssenza = True
                            Else

                                EsisteAssenza = False
                            End If

                        ElseIf TDataSet2scr.Tables(0).Rows.Count = 2 Then
                            EsisteAssenza = True
                        End If
                        If EsisteAssenza = True And giorasscode = 0 Then
                            MsgBox("Non è possibile inserire una nuova assenza, cliccare nuovo o selezionare la riga da modificare dall'elenco")
                            Exit Sub
                        End If
                        ' If the existing hours plus the new hours exceed 24, the existing record
                        ' is updated instead of adding another. For example, 20 + 6 = 26 leads to
                        ' an update of that ID with 6 hours.
                        immessoGIOR = immessoGIOR + CDbl(TextBox2.Text)
                        If immessoGIOR > 24 Then
                            immessoGIOR = 0
                            EsisteAssenza = True
                        End If

NextATTRIBUTE:
                        Dim Stringa2 As String

                        Using Connect2 As SQLiteConnection = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
                        Connect2.Open()
                        If EsisteAssenza = True Then
                            ' The comma is replaced with a dot so the number is a valid SQL
                            ' literal in cultures that use a decimal comma; for example, 7,5
                            ' becomes 7.5.
                            Stringa2 = "UPDATE AssenzeGiorni SET Causale = @Causale, Ore = " & CDbl(TextBox2.Text).ToString.Replace(",", ".") & "  WHERE ID = " & giorasscode
                            Dim Com2 = New SQLiteCommand(Stringa2, Connect2)
                            Com2.Parameters.AddWithValue("@Causale", ComboBox3.Text)
                            Dim s2 As Integer = Com2.ExecuteNonQuery()

                        Else
                            Stringa2 = "INSERT INTO AssenzeGiorni (CodDip, Anno, Mese, Giorno, Causale, Ore) " & "VALUES (@CodDip, " & DtStart.Year & ", " & DtStart.Month & ", " & DtStart.Day & ", @Causale, " & TextBox2.Text.ToString.Replace(",", ".") & ")"
                            Dim Com2 = New SQLiteCommand(Stringa2, Connect2)
                            Com2.Parameters.AddWithValue("@CodDip", TextBox4.Text)
                            Com2.Parameters.AddWithValue("@Causale", ComboBox3.Text)
                            Dim s2 As Integer = Com2.ExecuteNonQuery()


                        End If

                        ' A further absence on the same day goes into the second absence columns.
                        Dim nAss As String = If(giorasscode <> 0 And EsisteAssenza = False, "2", "1")
                        ' For example, an existing absence plus a No answer writes Assenza2 and
                        ' OreAss2. An update, or a day with no earlier record, writes Assenza1 and
                        ' OreAss1.
                        Stringa2 = "UPDATE Cartellino SET Assenza" & nAss & " = @Causale, OreAss" & nAss & " = " & CDbl(TextBox2.Text).ToString.Replace(",", ".") & "  WHERE CodDip = @CodDip AND Anno = " & DtStart.Year & " AND Mese = " & DtStart.Month & " AND Giorno = " & DtStart.Day
                        Dim Com3 = New SQLiteCommand(Stringa2, Connect2)
                        Com3.Parameters.AddWithValue("@Causale", ComboBox3.Text)
                        Com3.Parameters.AddWithValue("@CodDip", TextBox4.Text)
                        Dim s3 As Integer = Com3.ExecuteNonQuery()

                        Connect2.Close()
                        End Using

' Skipped days jump here, so they still advance the date and can end the loop.
Modifica1:


                        ' The end test comes before the increment, so the last day is processed
                        ' exactly once.
                        If DtStart = DTEnd Then
                            dataok = True
                        End If
                        DtStart = DtStart.AddDays(1)
                    Loop Until dataok

                    MsgBox("Dati salvati")
                    aggiorna() 'Carico la griglia con i dettagli
                    If Form1.cartelapert Then
                        ' When Form1.cartelapert is set, this triggers a click on Form10's
                        ' Button2.
                        Form10.Button2.PerformClick()
                    End If
                Else
                    MsgBox("Compilare tutti i campi")
                End If
            Catch ex As Exception

                ' Catches every error in the save, including date and number conversion failures.
                MsgBox("E' stato immesso un valore errato in uno o più campi del form, Codice Errore = " & ex.Message)
            End Try

        Else
            ' risposta no...
        End If

    End Sub

    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        ' Every change to the employee code, down to each keystroke, reloads the grid.
        aggiorna()
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        'cerco l'equivalente anno di fine
        ComboBox2.Text = ComboBox5.Text
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        'cerco il per l'equivalente mese orario di uscita
        ComboBox1.Text = ComboBox4.Text
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        'cerco il per l'equivalente giorno orario di uscita
        TextBox3.Text = TextBox1.Text
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        ' A filter change reloads the grid only once an employee code has been entered.
        If TextBox4.Text <> "" Then
            aggiorna()
        End If
    End Sub

    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        ' Works the same way as the year filter, for the month.
        If TextBox4.Text <> "" Then
            aggiorna()
        End If
    End Sub

End Class
