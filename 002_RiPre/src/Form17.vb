Imports System.Data.SQLite
Imports Microsoft.Win32
Imports DataGridViewExtension
Imports DGVEExcelExporting

''' <summary>
''' Edits the rows of table DettaglioStraordinari2 for the year, month and employee code typed in
''' TextBox1, TextBox2 and TextBox3. The grid's column header texts drive everything else. Selecting
''' a row copies each cell into the control named header &amp; "TextBox". Saving rebuilds INSERT or
''' UPDATE statements from those same controls. Printing copies the grid into SampleForm.
''' </summary>
Public Class Form17
    ''' <summary>
    ''' Result of the most recent AggiornaTotali call. stampa reads it again to build the per-group
    ''' totals, so it must match the grid's current contents.
    ''' </summary>
    Dim dsopzioni As DataSet
    Dim database As String
    ''' <summary>
    ''' Set in Form17_Load. stringaInsert and stringaUpdate put it into the SQL, so saving only
    ''' works after the form has loaded.
    ''' </summary>
    Dim nometabella As String
    Dim filtro As String
    ''' <summary>
    ''' Rows of Straordinari for the current qualification. Column 1 fills the combo, and column 2
    ''' is copied to MaggiorazioneTextBox when that description is picked.
    ''' </summary>
    Dim ComboSet As DataSet
    ''' <summary>
    ''' The CInt conversions run before the Try, so a non-numeric year, month or code raises out of
    ''' this method instead of showing the message box.
    ''' </summary>
    Sub AggiornaTotali()

        Dim filtrodip As String = "SELECT * FROM DettaglioStraordinari2 WHERE Anno = @anno AND Mese = @mese AND CodDip = @coddip"
        Dim percorso As String = Form1.PercorsoDatabase
        Dim Conn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorso)
        Dim Adattatore As New SQLiteDataAdapter(filtrodip, Conn)
        Adattatore.SelectCommand.Parameters.AddWithValue("@anno", CInt(TextBox1.Text))
        Adattatore.SelectCommand.Parameters.AddWithValue("@mese", CInt(TextBox2.Text))
        Adattatore.SelectCommand.Parameters.AddWithValue("@coddip", CInt(TextBox3.Text))
        Dim Prendi As New SQLiteCommand(filtrodip, Conn)
        ' A fresh DataSet on each call means stampa only ever sees the current employee's rows.
        dsopzioni = New DataSet
        Try
            Conn.Open()
            Adattatore.Fill(dsopzioni, "DettaglioStraordinari2")
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
            ' On failure the grid is emptied and the method returns before Tables(0) is read,
            ' because the new dsopzioni has no tables.
            DataGridView1.DataSource = Nothing
            Exit Sub
        Finally
            Conn.Close()
        End Try
        Dim tabelladip As DataTable
        tabelladip = dsopzioni.Tables(0)
        ' Binding regenerates the columns. Their order matters: column 0 is used as the UPDATE
        ' key, and columns 1 onward become the INSERT column list.
        DataGridView1.DataSource = tabelladip
        DataGridView1.AutoResizeColumns()

    End Sub

    Sub AggiornaCombo()
        Dim filtro As String = ""

        filtro = "SELECT * FROM Straordinari WHERE Qualifica = @qualifica"
        Dim percorso As String = Form1.PercorsoDatabase
        Dim Conn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorso)
        Dim Adattatore As New SQLiteDataAdapter(filtro, Conn)
        ' The qualification comes from Form10's TextBox15, so the combo lists only entries for
        ' that qualification.
        Adattatore.SelectCommand.Parameters.AddWithValue("@qualifica", Form10.TextBox15.Text)
        ComboSet = New DataSet
        Adattatore.Fill(ComboSet, "Straordinari")
        DescrizioneTextBox.Items.Clear()
        ' se è selezionato renberix, allora carica le due voci trasferta e trasfertaestero e il pulsante "nuovo"
        For Each riga As DataRow In ComboSet.Tables(0).Rows
            DescrizioneTextBox.Items.Add(riga(1).ToString)
        Next
        ' The two extra items have no row in ComboSet, so picking them leaves MaggiorazioneTextBox
        ' unchanged.
        If Form1.Opzione = "renberix" Then
            DescrizioneTextBox.Items.Add("Trasferta")
            DescrizioneTextBox.Items.Add("TrasfertaEstero")
            Button5.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' The combo is loaded first. The grid itself is not filled here; AggiornaTotali fills it,
    ''' called through aggiorna.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call AggiornaCombo()
        nometabella = "DettaglioStraordinari2"
        database = Form1.PercorsoDatabase

    End Sub
    Sub aggiorna()
        Call AggiornaTotali()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call nuovo()

    End Sub

    ''' <summary>
    ''' Clears IDTextBox, so the next Button3 click inserts a row instead of updating one. The year,
    ''' month and code are copied from the filter boxes, and the name is built from two Form10 text
    ''' boxes.
    ''' </summary>
    Sub nuovo()
        TotaleOreTextBox.Text = "0:00"
        GiornoTextBox.Text = ""
        DescrizioneTextBox.Text = ""
        IDTextBox.Text = ""
        AnnoTextBox.Text = TextBox1.Text
        MeseTextBox.Text = TextBox2.Text
        CodDipTextBox.Text = TextBox3.Text
        CognomeNomeTextBox.Text = Form10.TextBox13.Text & " " & Form10.TextBox12.Text
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            Dim stringaCancella As String
            ' Deletes by the ID shown in the editor. Single quotes are doubled so the value stays
            ' inside the SQL string literal.
            stringaCancella = "DELETE FROM [DettaglioStraordinari2] WHERE ([ID] = '" & IDTextBox.Text.Replace("'", "''") & "')"
            GestioneDB.Aggiorna(stringaCancella, database, "")
            aggiorna()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        inserisci3()
    End Sub

    ''' <summary>
    ''' Copies the selected grid row into the editor, then shows TotaleOre converted by
    ''' Form1.convertiInMinuti in TextBox4. Any exception is silently ignored, for example when no
    ''' row is selected and SelectedRows(0) fails.
    ''' </summary>
    Sub inserisci3()

        Try
            For colonna As Int16 = 0 To DataGridView1.ColumnCount - 1
                ins1(DataGridView1.Columns(colonna).HeaderText, DataGridView1.SelectedRows(0).Cells(colonna).Value)
            Next
            TextBox4.Text = Form1.convertiInMinuti(TotaleOreTextBox.Text)
        Catch
        End Try
    End Sub

    Private Sub DataGridView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        inserisci3()
    End Sub

    Private Sub DataGridView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        inserisci3()
    End Sub

    ''' <summary>
    ''' Searches only the form's direct child controls, and stops at the first TextBox or ComboBox
    ''' named nome &amp; "TextBox". A header with no matching control changes nothing. A combo is
    ''' made visible once it receives non-empty text.
    ''' </summary>
    Sub ins1(ByVal nome As String, ByVal testo As String)

        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is TextBox And ctl.Name = nome & "TextBox" Then
                ctl.Text = testo
                Exit Sub
            ElseIf TypeOf ctl Is ComboBox And ctl.Name = nome & "TextBox" Then
                ctl.Text = testo
                If testo <> "" Then
                    ctl.Visible = True
                End If
                Exit Sub
            End If

        Next


    End Sub

    ''' <summary>
    ''' Order of steps: validate, save, recompute the Cartellino entry, reload the grid, then clear
    ''' the editor. A missing field jumps to label 10, which skips the save, the reload and the
    ''' clear.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If TotaleOreTextBox.Text = "" Or GiornoTextBox.Text = "" Or DescrizioneTextBox.Text = "" Then
            MsgBox("Compilare tutti i campi")
            GoTo 10
        End If
        Dim variabile1 As Boolean = False
        ' A non-empty ID means the row already exists, so stringaUpdate is used; otherwise
        ' stringaInsert is used.
        If IDTextBox.Text <> "" Then
            variabile1 = True
        End If
        If variabile1 = True Then
            GestioneDB.Aggiorna(stringaUpdate, database, "")
            MsgBox("Dati aggiornati correttamente")
        Else
            GestioneDB.Aggiorna(stringaInsert, database, "")
            MsgBox("Dati aggiornati correttamente")
        End If

        'modifica l'inserimento sul cartellino 
        Try
            Dim dtsAux As New DataSet
            ' Reloads every row for the same description, day, year, month and employee whose
            ' Maggiorazione is not 0, so the total includes the row just saved.
            dtsAux = GestioneDB.Seleziona("SELECT * FROM DettaglioStraordinari2 WHERE Descrizione = '" & DescrizioneTextBox.Text.Replace("'", "''") & "' AND Maggiorazione <> 0 AND Anno = " & TextBox1.Text & " AND Mese = " & TextBox2.Text & " AND CodDip = " & CInt(TextBox3.Text) & " AND Giorno = " & GiornoTextBox.Text, database, "")
            If dtsAux.Tables.Count = 0 Then
                Exit Try
            End If

            If dtsAux.Tables(0).Rows.Count = 0 Then
                Exit Try
            End If

            Dim minuti As Double = 0
            For i As Int16 = 0 To dtsAux.Tables(0).Rows.Count - 1
                ' Column 8 of each row is added up. For example, rows holding 1.5 and 2 give
                ' minuti = 3.5.
                minuti += dtsAux.Tables(0).Rows(i)(8).ToString

            Next


            ' The Cartellino row for that day is overwritten with the description and the summed
            ' value, but only when the edited row's Maggiorazione is not "0".
            If MaggiorazioneTextBox.Text <> "0" Then
                GestioneDB.Aggiorna("UPDATE [Cartellino] SET TipoStraord = '" & DescrizioneTextBox.Text.Replace("'", "''") & "', Straordinarie = " & minuti & " WHERE Anno = " & TextBox1.Text & " AND Mese = " & TextBox2.Text & " AND CodDip = " & CInt(TextBox3.Text) & " AND Giorno = " & GiornoTextBox.Text, database, "")
            End If

            Form10.aggiorna()

        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
9:      aggiorna()
        ' Runs after a save whether or not the Cartellino step succeeded, so the editor is cleared
        ' and ready for a new row.
        nuovo()
10:
    End Sub

    ''' <summary>
    ''' Skips column 0 and lists columns 1 to ColumnCount-1, taking every value as a quoted string
    ''' from TrovaText. With headers ID, Giorno, Descrizione, the result is INSERT INTO
    ''' [DettaglioStraordinari2] ([Giorno], [Descrizione]) VALUES ('5', 'x').
    ''' </summary>
    Function stringaInsert() As String
        Dim stringaF As String = "INSERT INTO [" & nometabella & "] ("
        Dim itera1 As Int16
        For itera1 = 1 To DataGridView1.ColumnCount - 1
            'esclude la prima (0) colonna che non obbligatoriamente corrisponde al database
            If itera1 = DataGridView1.ColumnCount - 1 Then
                stringaF = stringaF & "[" & DataGridView1.Columns(itera1).HeaderText & "]) VALUES ("
            Else
                stringaF = stringaF & "[" & DataGridView1.Columns(itera1).HeaderText & "], "
            End If
        Next

        For itera1 = 1 To DataGridView1.ColumnCount - 1
            If itera1 = DataGridView1.ColumnCount - 1 Then
                stringaF = stringaF & "'" & TrovaText(DataGridView1.Columns(itera1).HeaderText).Replace("'", "''") & "') "
            Else
                stringaF = stringaF & "'" & TrovaText(DataGridView1.Columns(itera1).HeaderText).Replace("'", "''") & "', "
            End If
        Next
        Return stringaF

    End Function
    ''' <summary>
    ''' Returns the text of the first direct child TextBox or ComboBox named testo &amp; "TextBox".
    ''' If there is none it returns an empty string, which then gets saved as ''.
    ''' </summary>
    Function TrovaText(ByVal testo As String) As String
        Dim ctl As Control
        Dim risultato As String = ""
        For Each ctl In Me.Controls
            If TypeOf ctl Is TextBox And ctl.Name = testo & "TextBox" Then

                risultato = ctl.Text

                Exit For
            ElseIf TypeOf ctl Is ComboBox And ctl.Name = testo & "TextBox" Then

                risultato = ctl.Text

                Exit For
            End If

        Next
        Return risultato
    End Function
    ''' <summary>
    ''' Columns 1 to ColumnCount-2 are written as quoted strings. When the For loop ends, itera1
    ''' equals ColumnCount-1, so the last column is written unquoted with its comma changed to a
    ''' dot. With 4 columns, the value "1,5" in column 3 becomes 1.5. The WHERE clause matches
    ''' column 0's header against its control's text.
    ''' </summary>
    Function stringaUpdate() As String
        Dim stringaF As String = "UPDATE [" & nometabella & "] SET"
        Dim itera1 As Int16
        For itera1 = 1 To DataGridView1.ColumnCount - 2
            stringaF = stringaF & " [" & DataGridView1.Columns(itera1).HeaderText & "] = '" & TrovaText(DataGridView1.Columns(itera1).HeaderText).Replace("'", "''") & "', "
        Next
        stringaF = stringaF & " [" & DataGridView1.Columns(itera1).HeaderText & "] = " & TrovaText(DataGridView1.Columns(itera1).HeaderText).Replace(",", ".") & " WHERE ["
        stringaF = stringaF & DataGridView1.Columns(0).HeaderText & "] = '" & TrovaText(DataGridView1.Columns(0).HeaderText).Replace("'", "''") & "'"

        Return stringaF
    End Function

    ''' <summary>
    ''' Every matching ComboSet row is applied in turn, so if descriptions repeat, the last match
    ''' sets the Maggiorazione.
    ''' </summary>
    Private Sub DescrizioneTextBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DescrizioneTextBox.SelectedIndexChanged
        If DescrizioneTextBox.Text <> "" Then  'questo controllo è superfluo ma almeno evita gli errori ... forse
            For i As Int16 = 0 To ComboSet.Tables(0).Rows.Count - 1
                If DescrizioneTextBox.Text = ComboSet.Tables(0).Rows(i).Item(1) Then
                    MaggiorazioneTextBox.Text = ComboSet.Tables(0).Rows(i).Item(2)

                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Appends columns and rows to SampleForm's grid without clearing it first, so callers clear it
    ''' between employees. Rows whose cells 1 and 2 are both empty are not copied.
    ''' </summary>
    Sub stampa(ByVal diretta As Boolean)
        SampleForm.orrizontale = True

        SampleForm.TextBox2.Text = "Dettaglio Straordinari"

        Dim i As Integer
        For cont1 = 0 To DataGridView1.ColumnCount - 1
            SampleForm.dataGridView.Columns.Add(DataGridView1.Columns(cont1).Name, DataGridView1.Columns(cont1).HeaderText)
            SampleForm.dataGridView.Columns(cont1).Width = DataGridView1.Columns(cont1).Width
        Next

        If Form1.VediMinuti Then


            For row = 0 To DataGridView1.RowCount - 1
                If DataGridView1.Rows(row).Cells(1).Value.ToString = "" And DataGridView1.Rows(row).Cells(2).Value.ToString = "" Then

                Else
                    Dim nuovaRiga As Integer = SampleForm.dataGridView.Rows.Add(1)
                    For i = 0 To DataGridView1.Rows(row).Cells.Count - 2
                        SampleForm.dataGridView.Rows(nuovaRiga).Cells(i).Value = DataGridView1.Rows(row).Cells(i).Value
                    Next
                    ' After the loop, i equals Cells.Count-1, so only the last cell is passed
                    ' through convertiInMinuti.
                    SampleForm.dataGridView.Rows(nuovaRiga).Cells(i).Value = Form1.convertiInMinuti(DataGridView1.Rows(row).Cells(i).Value)
                End If

            Next

        Else
            For row = 0 To DataGridView1.RowCount - 1

                If DataGridView1.Rows(row).Cells(1).Value.ToString = "" And DataGridView1.Rows(row).Cells(2).Value.ToString = "" Then

                Else
                    Dim nuovaRiga As Integer = SampleForm.dataGridView.Rows.Add(1)
                    For i = 0 To DataGridView1.Rows(row).Cells.Count - 1
                        If IsNumeric(DataGridView1.Rows(row).Cells(i).Value) Then
                            SampleForm.dataGridView.Rows(nuovaRiga).Cells(i).Value = (DataGridView1.Rows(row).Cells(i).Value)
                        Else
                            SampleForm.dataGridView.Rows(nuovaRiga).Cells(i).Value = (DataGridView1.Rows(row).Cells(i).Value)
                        End If
                    Next
                End If
            Next
        End If

        If Form1.VediMinuti Then
            Dim datasetap3 As New DataSet
            datasetap3 = dsopzioni
            ' Up to 11 groups. Slot (n,0) holds the column 6 value and slot (n,1) the running
            ' total of column 8 after Form10.DaCentAMin. Rows whose key would need a twelfth slot
            ' are not counted.
            Dim totali(10, 1) As String
            If datasetap3.Tables.Count = 0 Then
                GoTo usciprocedura4
            End If
            If datasetap3.Tables(0).Rows.Count = 0 Then
                GoTo usciprocedura4
            End If
            For Each riga As DataRow In datasetap3.Tables(0).Rows

                For col2 = 0 To 10
                    If riga(6) = totali(col2, 0) Then
                        totali(col2, 1) = totali(col2, 1) + Form10.DaCentAMin(CDbl(riga(8)))
                        Exit For
                    ElseIf totali(col2, 0) = Nothing Then
                        totali(col2, 0) = riga(6)
                        totali(col2, 1) = Form10.DaCentAMin(riga(8))
                        Exit For
                    End If
                Next
            Next
            Dim stringatot As String = ""
            For col3 = 0 To 10
                ' Each total is converted with Form10.DaMinAOra. Only slots that have a key are
                ' added to the text.
                totali(col3, 1) = Form10.DaMinAOra(totali(col3, 1))
                If totali(col3, 0) <> "" Then
                    If Form1.Opzione = "MelvoNix" Then
                        ' For this option value, only the text before the first "-" is kept as the
                        ' label, so "AB-cd" prints as "AB".
                        Dim temp2 As String() = totali(col3, 0).Split("-")
                        totali(col3, 0) = temp2(0)
                    End If
                    stringatot = stringatot & " " & totali(col3, 0) & "=" & totali(col3, 1) & " -"
                End If
            Next
            SampleForm.TextBox2.Text = SampleForm.TextBox2.Text & vbNewLine & "Totali ---> " & stringatot

        End If
usciprocedura4:
        ' True sends the page straight to SampleForm.stampiamo; False leaves it shown as a
        ' preview.
        If diretta Then
            SampleForm.stampiamo()
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' SampleForm is shown before stampa fills it, so the preview appears with the copied
            ' grid.
            SampleForm.Show()
            stampa(False)

        Catch ex As Exception
            MsgBox("errore3 " & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Prints every employee whose Azienda equals Form1.pivaSel. TextBox3 is overwritten with each
    ''' employee's code in turn, so afterwards the form filters on the last employee.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If MsgBox("confermi la stampa di tutti i cartellini?", vbYesNo) = MsgBoxResult.Yes Then
            Dim filtrodip2 As String = "SELECT * FROM Dipendenti WHERE Azienda = @azienda"
            Dim percorso2 As String = Form1.PercorsoDatabase
            Dim Conn2 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorso2)
            Dim Adattatore2 As New SQLiteDataAdapter(filtrodip2, Conn2)
            Adattatore2.SelectCommand.Parameters.AddWithValue("@azienda", Form1.pivaSel)
            Dim Prendi2 As New SQLiteCommand(filtrodip2, Conn2)
            Dim Datadip2 As New DataSet
            Try
                Conn2.Open()
                Adattatore2.Fill(Datadip2, "Dipendenti")

            Catch ex As Exception
                MsgBox("errore " & ex.Message)
                Exit Sub
            Finally
                Conn2.Close()
            End Try
            SampleForm.Show()
            For numstp As Int16 = 0 To Datadip2.Tables(0).Rows.Count - 1
                TextBox3.Text = Datadip2.Tables(0).Rows(numstp).Item(0).ToString
                AggiornaTotali()
                ' Employees with no rows for the chosen year and month are skipped.
                If DataGridView1.Rows.Count = 0 Then

                Else
                    stampa(True)
                End If
                ' Clears SampleForm's grid before the next employee, because stampa adds its
                ' columns again on every call.
                SampleForm.dataGridView.Rows.Clear()
                SampleForm.dataGridView.Columns.Clear()
            Next
            SampleForm.Close()
        End If
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
