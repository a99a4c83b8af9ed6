''' <summary>
''' Records one absence type for several employees over a date range in a single step. Loading lists
''' the absence names and the employees of the company selected in Form1 (pivaSel). Button1 checks
''' the fields and the dates, asks for confirmation, converts the hours once and calls inserisci for
''' each selected grid row. inserisci walks the days of the range for that employee and writes
''' AssenzeGiorni and Cartellino. When Form1.cartelapert is set, Button2 of Form10 is then clicked.
''' </summary>
Public Class Form21

    Private Sub Form21_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The absence types by name, as Form14 lists them.
        Dim assenze As DataSet = GestioneDB.Seleziona("SELECT * FROM Assenze", Form1.PercorsoDatabase, "")
        ComboBox1.Items.Clear()
        For Each row As DataRow In assenze.Tables(0).Rows
            ' Each name is taken from the second column of the Assenze row.
            ComboBox1.Items.Add(row.Item(1).ToString)
        Next
        ' The employees of the company chosen in the main window.
        DataGridView1.DataSource = Form1.SelezionaParametri("SELECT ID, Cognome, Nome, Matricola, CodiceOrario FROM Dipendenti WHERE Azienda = @azienda ORDER BY Cognome, Nome", _
                                                            "@azienda", Form1.pivaSel).Tables(0)
        DataGridView1.AutoResizeColumns()
        ' No employee is preselected, so the user has to pick at least one before Button1 accepts
        ' the form.
        DataGridView1.ClearSelection()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Or evaluates every operand; several rows may be selected and each gets the absence.
        If ComboBox1.Text = "" Or TextBox1.Text = "" Or DataGridView1.SelectedRows.Count = 0 Then
            MsgBox("Compilare tutti i campi e selezionare almeno un lavoratore")
            Exit Sub
        End If
        ' Only the date parts are compared, so the same day at different times counts as a valid
        ' one-day range.
        If DateTimePicker1.Value.Date > DateTimePicker2.Value.Date Then
            MsgBox("La data di inizio è successiva a quella di fine")
            Exit Sub
        End If
        If MsgBox("Vuoi inserire l'assenza " & ComboBox1.Text & " dal " & DateTimePicker1.Value.ToShortDateString & " al " & DateTimePicker2.Value.ToShortDateString & _
                  " per " & DataGridView1.SelectedRows.Count & " lavoratori?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        Try
            ' The hours are converted before the loop, so a non-numeric value is reported before
            ' any row is written.
            Dim ore As Double = CDbl(TextBox1.Text)
            For Each riga As DataGridViewRow In DataGridView1.SelectedRows
                ' The cells are read by the column names of the load query, ID and CodiceOrario.
                inserisci(riga.Cells("ID").Value.ToString, riga.Cells("CodiceOrario").Value.ToString, ore)
            Next
        Catch ex As Exception
            ' If an error happens partway through, the days already written for earlier employees
            ' are not undone here.
            MsgBox("E' stato immesso un valore errato in uno o più campi del form, Codice Errore = " & ex.Message)
            Exit Sub
        End Try
        MsgBox("Dati salvati")
        ' The form remains open after saving.
        If Form1.cartelapert Then
            Form10.Button2.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Form14's rules for one employee: the absence goes on the days of the range that the
    ''' schedule works and that are not holidays (sick leave on every day when stete.txt exists),
    ''' into AssenzeGiorni and the day's Cartellino row; a month without rows gets them first, and a
    ''' day that already has an absence has it replaced.
    ''' </summary>
    Private Sub inserisci(ByVal coddip As String, ByVal codiceOrario As String, ByVal ore As Double)
        ' Index 0 to 6, one per weekday; all entries stay False when the schedule code has no
        ' OrariLavoro row, so only the sick-leave case writes anything.
        Dim lavora(6) As Boolean
        Dim orari As DataSet = Form1.SelezionaParametri("SELECT * FROM OrariLavoro WHERE ID = @id", "@id", codiceOrario)
        If orari.Tables(0).Rows.Count > 0 Then
            For g As Integer = 0 To 6
                ' Columns 5 to 11 of the schedule row hold the week's days, and a non-empty value
                ' marks a working day.
                lavora(g) = orari.Tables(0).Rows(0)(g + 5).ToString <> ""
            Next
        End If
        ' Holidays are read once per employee, outside the day loop.
        Dim festivi As DataSet = GestioneDB.Seleziona("SELECT * FROM Festivi", Form1.PercorsoDatabase, "")
        ' The absence name is compared in lower case, so "Malattia" also matches.
        Dim malattia As Boolean = IO.File.Exists(Application.StartupPath & "\stete.txt") And ComboBox1.Text.ToLower = "malattia"
        Dim giorno As Date = DateTimePicker1.Value.Date
        Do While giorno <= DateTimePicker2.Value.Date
            ' The month is checked on every day of the range; after the first day of a month its
            ' rows are found and creaCart is skipped.
            Dim mese As DataSet = Form1.SelezionaParametri("SELECT ID FROM Cartellino WHERE CodDip = @coddip AND Anno = @anno AND Mese = @mese", _
                                                           "@coddip", CInt(coddip), "@anno", giorno.Year, "@mese", giorno.Month)
            If mese.Tables(0).Rows.Count = 0 Then
                Form1.creaCart(giorno.Year, giorno.Month, coddip)
            End If
            Dim festivo As Boolean = False
            For Each f As DataRow In festivi.Tables(0).Rows
                ' Only day (column 1) and month (column 2) are compared, so a holiday row repeats
                ' every year, for example 1 and 5 mark 1 May of any year.
                If CInt(f(1)) = giorno.Day And CInt(f(2)) = giorno.Month Then festivo = True
            Next
            ' lavora is indexed by the weekday number that GiornoSettimana2 returns; the
            ' sick-leave flag overrides both the schedule and the holidays.
            If (lavora(Form1.GiornoSettimana2(giorno.Day, giorno.Month, giorno.Year)) And Not festivo) Or malattia Then
                Dim esistente As DataSet = Form1.SelezionaParametri("SELECT ID FROM AssenzeGiorni WHERE CodDip = @coddip AND Anno = @anno AND Mese = @mese AND Giorno = @giorno", _
                                                                    "@coddip", CInt(coddip), "@anno", giorno.Year, "@mese", giorno.Month, "@giorno", giorno.Day)
                ' When the day already has absence rows, the first one found gets the new cause
                ' and hours.
                If esistente.Tables(0).Rows.Count > 0 Then
                    Form1.AggiornaParametri("UPDATE AssenzeGiorni SET Causale = @causale, Ore = @ore WHERE ID = @id", _
                                            "@causale", ComboBox1.Text, "@ore", ore, "@id", esistente.Tables(0).Rows(0)(0))
                Else
                    Form1.AggiornaParametri("INSERT INTO AssenzeGiorni (CodDip, Anno, Mese, Giorno, Causale, Ore) VALUES (@coddip, @anno, @mese, @giorno, @causale, @ore)", _
                                            "@coddip", CInt(coddip), "@anno", giorno.Year, "@mese", giorno.Month, "@giorno", giorno.Day, "@causale", ComboBox1.Text, "@ore", ore)
                End If
                ' The day's timecard row takes the absence in its first slot, overwriting any
                ' value already in Assenza1 and OreAss1.
                Form1.AggiornaParametri("UPDATE Cartellino SET Assenza1 = @causale, OreAss1 = @ore WHERE CodDip = @coddip AND Anno = @anno AND Mese = @mese AND Giorno = @giorno", _
                                        "@causale", ComboBox1.Text, "@ore", ore, "@coddip", CInt(coddip), "@anno", giorno.Year, "@mese", giorno.Month, "@giorno", giorno.Day)
            End If
            ' The end date is included, so 3 to 5 of a month visits three days.
            giorno = giorno.AddDays(1)
        Loop
    End Sub

End Class
