' Loads an employee's Dipendenti record into Form10 when a grid row is double-clicked, and keeps
' grid heights in step with the tab control. One search box filters seven grids, and rows are
' shaded in alternating colours. The main routine writes one CSV file for each working day of the
' month and year chosen in ComboBox3 and ComboBox2. It keeps only employees of the company in
' pivaSel whose start and end dates overlap that month, matches each one to an OrariLavoro row by
' schedule id, and skips days listed in Festivi. Filtriamo needs the dtFil tables filled before
' TextBox2 changes, and cancellatutto reads the same two combo boxes as the CSV routine.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "bottoni"

    ''' <summary>
    ''' The ID comes from the second cell of the first selected row. Any failure, such as no
    ''' selection or an id with no Dipendenti row, is swallowed by the outer Catch, and Form10 is
    ''' left filled as far as it got.
    ''' </summary>
    Private Sub DataGridView1_DoubleClick1(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        Try
            Dim id As String = DataGridView1.SelectedRows(0).Cells(1).Value.ToString
            ' Columns are read by position, so the column order of Dipendenti decides which Form10
            ' text box receives which value.
            Dim ris As DataSet = GestioneDB.Seleziona("SELECT * FROM [Dipendenti] WHERE ID = " & id, PercorsoDatabase, "")
            ' Form10 is shown before its boxes are filled, so the user briefly sees it with its
            ' earlier contents.
            Form10.Show()
            Form10.TextBox17.Text = ris.Tables(0).Rows(0).Item(0).ToString
            Form10.TextBox13.Text = ris.Tables(0).Rows(0).Item(1).ToString
            Form10.TextBox12.Text = ris.Tables(0).Rows(0).Item(2).ToString
            Form10.TextBox14.Text = ris.Tables(0).Rows(0).Item(3).ToString
            Form10.TextBox15.Text = ris.Tables(0).Rows(0).Item(4).ToString
            Form10.TextBox16.Text = ris.Tables(0).Rows(0).Item(5).ToString
            ' Columns 6 and 7 are not copied here; the CSV routine below reads them as the
            ' employee's start and end dates.
            Form10.TextBox18.Text = ris.Tables(0).Rows(0).Item(8).ToString
            Form10.TextBox29.Text = ris.Tables(0).Rows(0).Item(11).ToString
            Form10.TextBox28.Text = ris.Tables(0).Rows(0).Item(12).ToString
            Form10.TextBox40.Text = ris.Tables(0).Rows(0).Item(13).ToString


            ' Button2 is clicked only when both Form10 combo boxes already hold text. VB's And
            ' evaluates both sides.
            If Not Form10.ComboBox4.Text = "" And Not Form10.ComboBox5.Text = "" Then
                Form10.Button2.PerformClick()
            End If
            ' Column 26 is read in its own Try, so a failure here still lets Form10.Focus run.
            Try
                Form10.TextBox55.Text = ris.Tables(0).Rows(0).Item(26).ToString
                Form10.sederistorazione = ris.Tables(0).Rows(0).Item(26).ToString
            Catch ex As Exception

            End Try

            Form10.Focus()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This repeats the DataGridView1 handler without any Try and without column 26. An empty
    ''' selection or an unknown id raises an exception out of the event handler.
    ''' </summary>
    Private Sub DataGridView2_DoubleClick1(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView2.DoubleClick

        Dim id As String = DataGridView2.SelectedRows(0).Cells(1).Value.ToString
        Dim ris As DataSet = GestioneDB.Seleziona("SELECT * FROM [Dipendenti] WHERE ID = " & id, PercorsoDatabase, "")
        Form10.Show()
        Form10.TextBox17.Text = ris.Tables(0).Rows(0).Item(0).ToString
        Form10.TextBox13.Text = ris.Tables(0).Rows(0).Item(1).ToString
        Form10.TextBox12.Text = ris.Tables(0).Rows(0).Item(2).ToString
        Form10.TextBox14.Text = ris.Tables(0).Rows(0).Item(3).ToString
        Form10.TextBox15.Text = ris.Tables(0).Rows(0).Item(4).ToString
        Form10.TextBox16.Text = ris.Tables(0).Rows(0).Item(5).ToString
        Form10.TextBox18.Text = ris.Tables(0).Rows(0).Item(8).ToString
        Form10.TextBox29.Text = ris.Tables(0).Rows(0).Item(11).ToString
        Form10.TextBox28.Text = ris.Tables(0).Rows(0).Item(12).ToString
        Form10.TextBox40.Text = ris.Tables(0).Rows(0).Item(13).ToString


        If Not Form10.ComboBox4.Text = "" And Not Form10.ComboBox5.Text = "" Then
            Form10.Button2.PerformClick()
        End If

        Form10.Focus()

    End Sub
#End Region
    Private Sub Form1_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        griddim()
    End Sub
    ''' <summary>
    ''' Each height is the tab control height minus a fixed margin. For example, a tab control 500
    ''' high gives 452, 442, 442 and 422. DataGridView6, 7 and 9 are not resized here.
    ''' </summary>
    Sub griddim()

        DataGridView1.Height = Me.TabControl1.Size.Height - 48
        DataGridView3.Height = Me.TabControl1.Size.Height - 58
        DataGridView4.Height = Me.TabControl1.Size.Height - 58
        DataGridView5.Height = Me.TabControl1.Size.Height - 78

    End Sub


    Private Sub ImpostazioniBuoniPastoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpostazioniBuoniPastoToolStripMenuItem.Click


        Form42.Show()
    End Sub

    Private Sub RiepilogoBuoniPastoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RiepilogoBuoniPastoToolStripMenuItem.Click


        Form43.Show()
    End Sub


    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        Filtriamo()
    End Sub

    ''' <summary>
    ''' Doubling single quotes keeps the typed text inside the quoted RowFilter literal, so D'Angelo
    ''' becomes D''Angelo. Each grid gets a fresh DataView over its own table inside its own Try, so
    ''' a failure on one grid does not stop the others. The first five grids show the exception
    ''' text, while the last two ignore it.
    ''' </summary>
    Sub Filtriamo()

        Dim testoFiltro As String = TextBox2.Text.Replace("'", "''")

        Try
            Dim dv As New DataView
            dv.Table = dtFil1

            ' A LIKE pattern with % on both ends matches the typed text anywhere in CognomeNome.
            Dim RowFilter As String = "CognomeNome like '%" & testoFiltro & "%'"
            dv.RowFilter = RowFilter


            DataGridView1.DataSource = dv
            DataGridView1.AutoResizeRows()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Try
            Dim dv As New DataView
            dv.Table = dtFil3

            Dim RowFilter As String = "CognomeNome like '%" & testoFiltro & "%'"
            dv.RowFilter = RowFilter


            DataGridView3.DataSource = dv
            DataGridView3.AutoResizeRows()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Try
            Dim dv As New DataView
            dv.Table = dtFil4

            Dim RowFilter As String = "CognomeNome like '%" & testoFiltro & "%'"
            dv.RowFilter = RowFilter


            DataGridView4.DataSource = dv
            DataGridView4.AutoResizeRows()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Try
            Dim dv As New DataView
            dv.Table = dtFil5

            Dim RowFilter As String = "CognomeNome like '%" & testoFiltro & "%'"
            dv.RowFilter = RowFilter


            DataGridView5.DataSource = dv
            DataGridView5.AutoResizeRows()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


        Try
            Dim dv As New DataView
            dv.Table = dtFil6

            Dim RowFilter As String = "CognomeNome like '%" & testoFiltro & "%'"
            dv.RowFilter = RowFilter


            DataGridView6.DataSource = dv
            DataGridView6.AutoResizeRows()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Try
            Dim dv As New DataView
            dv.Table = dtFil7

            ' DataGridView7 filters on the Nominativo column and DataGridView9 on Categoria, so
            ' those tables need those column names instead of CognomeNome.
            Dim RowFilter As String = "Nominativo like '%" & testoFiltro & "%'"
            dv.RowFilter = RowFilter


            DataGridView7.DataSource = dv
            DataGridView7.AutoResizeRows()
        Catch ex As Exception

        End Try

        Try
            Dim dv As New DataView
            dv.Table = dtFil9

            Dim RowFilter As String = "Categoria like '%" & testoFiltro & "%'"
            dv.RowFilter = RowFilter


            DataGridView9.DataSource = dv
            DataGridView9.AutoResizeRows()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Each sort rebuilds the shading: the first row becomes LightBlue, the next White, and so on.
    ''' The two strings only serve as a toggle.
    ''' </summary>
    Private Sub DataGridView1_Sorted(sender As Object, e As EventArgs) Handles DataGridView1.Sorted
        Dim id As String = ""
        Dim cambio = "Giallo"
        For Each dvr As DataGridViewRow In DataGridView1.Rows
            id = dvr.Cells(1).Value.ToString
            If cambio = "Giallo" Then
                cambio = "Marron"
                dvr.DefaultCellStyle.BackColor = Color.LightBlue
            Else
                cambio = "Giallo"
                dvr.DefaultCellStyle.BackColor = Color.White
            End If
        Next
    End Sub

    ''' <summary>
    ''' Here the LightBlue rows are coloured cell by cell. A cell's own style takes precedence over
    ''' the row's DefaultCellStyle, so the White set on the other rows shows only where no cell
    ''' colour was set earlier.
    ''' </summary>
    Sub cambiacolore()
        Dim id As String = ""
        Dim cambio = "Giallo"
        For Each dvr As DataGridViewRow In DataGridView1.Rows
            id = dvr.Cells(1).Value.ToString
            If cambio = "Giallo" Then
                cambio = "Marron"
                For index As Integer = 0 To dvr.Cells.Count - 1

                    dvr.Cells(index).Style.BackColor = Color.LightBlue

                Next

            Else
                cambio = "Giallo"
                dvr.DefaultCellStyle.BackColor = Color.White
            End If
        Next
    End Sub
    ''' <summary>
    ''' This gives DataGridView9 the same alternation using MistyRose. Any exception ends the pass
    ''' silently, leaving the rows coloured so far.
    ''' </summary>
    Sub cambiacolorescadenze()
        Try


            Dim id As String = ""
            Dim cambio = "Giallo"
            For Each dvr As DataGridViewRow In DataGridView9.Rows
                id = dvr.Cells(1).Value.ToString
                If cambio = "Giallo" Then
                    cambio = "Marron"
                    For index As Integer = 0 To dvr.Cells.Count - 1

                        dvr.Cells(index).Style.BackColor = Color.MistyRose

                    Next

                Else
                    cambio = "Giallo"
                    dvr.DefaultCellStyle.BackColor = Color.White
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After the month, year and folder checks, the routine loads the matching employees and all
    ''' schedules, then walks the month's days and writes one file per day that produces text.
    ''' </summary>
    Private Sub CreaCartelliniAutomaticamenteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreaCartelliniAutomaticamenteToolStripMenuItem.Click


        ' A SelectedIndex of -1 means nothing is chosen in that combo box; either one missing
        ' stops the routine before the folder dialog opens.
        If ComboBox2.SelectedIndex = -1 Or ComboBox3.SelectedIndex = -1 Then
            MsgBox("Selezionare mese e anno")
            Exit Sub
        Else
            MsgBox("Selezionare una cartella di destinazione dei cartellini")
        End If
        If Folder1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If Folder1.SelectedPath.ToString = "" Then
            Exit Sub
        End If

        Dim mes As String = ComboBox3.Text
        Dim ann As String = ComboBox2.Text

        ' The output folder is named from the year text, a dash and the month text, inside the
        ' chosen folder, and it is created only when missing.
        Dim pathfiles As String = Folder1.SelectedPath.ToString & "\" & ann & "-" & mes

        If My.Computer.FileSystem.DirectoryExists(pathfiles) Then

        Else
            My.Computer.FileSystem.CreateDirectory(pathfiles)
        End If

        Dim selstr As String = ""
        selstr = "SELECT * FROM Dipendenti WHERE Azienda = @azienda"
        Dim Database As String
        Database = PercorsoDatabase
        Dim Conn As New SQLite.SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Database)
        Dim Daperson As New SQLite.SQLiteDataAdapter(selstr, Conn)
        ' When pivaSel is Nothing the parameter becomes an empty string, so only employees with an
        ' empty Azienda are returned.
        Daperson.SelectCommand.Parameters.AddWithValue("@azienda", If(pivaSel, ""))
        Dim dspers As New DataSet
        Daperson.Fill(dspers, "Dipendenti")


        Dim i As Integer
        Dim num As Integer
        Dim h As Integer
        Dim j As Integer
        ' This first pass only counts, so the array can be sized. An employee is excluded when the
        ' start date in column 6 falls after the month's last day or the end date in column 7
        ' falls before its first day. The dates are built as day/month/year text, so CDate depends
        ' on a culture that reads the day first, and a null date throws.
        For i = 0 To dspers.Tables(0).Rows.Count - 1
            If CDate(dspers.Tables(0).Rows(i).Item(6)) > CDate(UltimoGiorno(mes, ann) & "/" & mes & "/" & ann) OrElse CDate(dspers.Tables(0).Rows(i).Item(7)) < CDate("01/" & mes & "/" & ann) Then

            Else
                num += 1
            End If
        Next
        ' When no employee qualifies, num is 0 and the array has no rows. num then drops to -1
        ' below, so the per-day loop over employees never runs.
        Dim datiPers(num - 1, 1) As String
        num = 0
        For i = 0 To dspers.Tables(0).Rows.Count - 1
            If CDate(dspers.Tables(0).Rows(i).Item(6)) > CDate(UltimoGiorno(mes, ann) & "/" & mes & "/" & ann) OrElse CDate(dspers.Tables(0).Rows(i).Item(7)) < CDate("01/" & mes & "/" & ann) Then

            Else

                ' Each entry stores column 11 as the text written at the start of a CSV line and
                ' column 8 as the schedule id matched against OrariLavoro.
                datiPers(num, 0) = dspers.Tables(0).Rows(i).Item(11).ToString
                datiPers(num, 1) = dspers.Tables(0).Rows(i).Item(8).ToString
                num += 1
            End If
        Next
        ' num now holds the last filled index, which is the upper bound of the h loop.
        num -= 1
        selstr = "SELECT * FROM OrariLavoro"
        ' OrariLavoro is loaded once for the whole month. Fill opens and closes the connection by
        ' itself.
        Daperson = New SQLite.SQLiteDataAdapter(selstr, Conn)
        Dim dsorari As New DataSet
        Daperson.Fill(dsorari, "OrariLavoro")

        ' Day numbers run from 1 upward. IsDate fails on the first day past the month's end, such
        ' as 31 in a 30-day month, and Exit For ends the loop there.
        For i = 1 To 31
            Dim testo As String = ""
            If IsDate(i & "/" & mes & "/" & ann) Then

            Else
                Exit For
            End If
            Dim data0 As Date = CDate(i & "/" & mes & "/" & ann)
            ' Festivi is matched on day and month only, so one row marks that day in every year.
            ' The month text is inserted without quotes and must be numeric.
            selstr = "SELECT * FROM Festivi WHERE giorno = " & i.ToString & " AND mese = " & mes

            Daperson = New SQLite.SQLiteDataAdapter(selstr, Conn)
            Dim ds7 As New DataSet
            Daperson.Fill(ds7, "Festivi")

            ' On a holiday nothing is added to testo, so no file is written for that day.
            If ds7.Tables(0).Rows.Count <> 0 Then


            Else

                For h = 0 To num
                    ' An employee whose schedule id has no row in OrariLavoro is skipped. With no
                    ' match, j ends one past the last row.
                    For j = 0 To dsorari.Tables(0).Rows.Count - 1
                        ' An empty schedule id in column 8 makes CInt throw, which ends the whole
                        ' routine.
                        If dsorari.Tables(0).Rows(j).Item(0) = CInt(datiPers(h, 1)) Then

                            Exit For
                        End If

                    Next
                    If j > dsorari.Tables(0).Rows.Count - 1 Then Continue For
                    ' The day's column sits at offset 5 plus GiornoSettimana2's value. An "x"
                    ' writes the four time columns. A number writes the start time and an end time
                    ' that many hours later. An empty cell writes nothing for that employee.
                    If dsorari.Tables(0).Rows(j).Item(5 + GiornoSettimana2(i, mes, ann)).ToString = "x" Then
                        testo += datiPers(h, 0)
                        If dsorari.Tables(0).Rows(j).Item(1).ToString <> "" Then
                            ' The time is the text after the first space in the cell. When that
                            ' part is not 8 characters long, a 0 is added in front, so 8:30:00
                            ' becomes ;08:30:00. If the cell has no space, IndexOf returns -1 and
                            ' the whole text is used.
                            If dsorari.Tables(0).Rows(j).Item(1).ToString.Substring(dsorari.Tables(0).Rows(j).Item(1).ToString.IndexOf(" ") + 1).Length = 8 Then
                                testo += ";" & dsorari.Tables(0).Rows(j).Item(1).ToString.Substring(dsorari.Tables(0).Rows(j).Item(1).ToString.IndexOf(" ") + 1)
                            Else
                                testo += ";0" & dsorari.Tables(0).Rows(j).Item(1).ToString.Substring(dsorari.Tables(0).Rows(j).Item(1).ToString.IndexOf(" ") + 1)
                            End If

                        End If
                        If dsorari.Tables(0).Rows(j).Item(2).ToString <> "" Then
                            If dsorari.Tables(0).Rows(j).Item(2).ToString.Substring(dsorari.Tables(0).Rows(j).Item(2).ToString.IndexOf(" ") + 1).Length = 8 Then
                                testo += ";" & dsorari.Tables(0).Rows(j).Item(2).ToString.Substring(dsorari.Tables(0).Rows(j).Item(2).ToString.IndexOf(" ") + 1)
                            Else
                                testo += ";0" & dsorari.Tables(0).Rows(j).Item(2).ToString.Substring(dsorari.Tables(0).Rows(j).Item(2).ToString.IndexOf(" ") + 1)
                            End If
                        End If
                        If dsorari.Tables(0).Rows(j).Item(3).ToString <> "" Then
                            If dsorari.Tables(0).Rows(j).Item(3).ToString.Substring(dsorari.Tables(0).Rows(j).Item(3).ToString.IndexOf(" ") + 1).Length = 8 Then
                                testo += ";" & dsorari.Tables(0).Rows(j).Item(3).ToString.Substring(dsorari.Tables(0).Rows(j).Item(3).ToString.IndexOf(" ") + 1)
                            Else
                                testo += ";0" & dsorari.Tables(0).Rows(j).Item(3).ToString.Substring(dsorari.Tables(0).Rows(j).Item(3).ToString.IndexOf(" ") + 1)
                            End If
                        End If

                        If dsorari.Tables(0).Rows(j).Item(4).ToString <> "" Then
                            If dsorari.Tables(0).Rows(j).Item(4).ToString.Substring(dsorari.Tables(0).Rows(j).Item(4).ToString.IndexOf(" ") + 1).Length = 8 Then
                                testo += ";" & dsorari.Tables(0).Rows(j).Item(4).ToString.Substring(dsorari.Tables(0).Rows(j).Item(4).ToString.IndexOf(" ") + 1)
                            Else
                                testo += ";0" & dsorari.Tables(0).Rows(j).Item(4).ToString.Substring(dsorari.Tables(0).Rows(j).Item(4).ToString.IndexOf(" ") + 1)
                            End If
                        End If
                        ' Each line reads name;t1;t2;t3;t4, and any empty time column is left out
                        ' instead of being written blank.
                        testo += vbNewLine

                    ElseIf dsorari.Tables(0).Rows(j).Item(5 + GiornoSettimana2(i, mes, ann)).ToString <> "" Then
                        ' In this branch the cell holds a number of hours rather than an "x", and
                        ' only column 1 supplies the start time.
                        testo += datiPers(h, 0)
                        If dsorari.Tables(0).Rows(j).Item(1).ToString <> "" Then
                            If dsorari.Tables(0).Rows(j).Item(1).ToString.Substring(dsorari.Tables(0).Rows(j).Item(1).ToString.IndexOf(" ") + 1).Length = 8 Then
                                testo += ";" & dsorari.Tables(0).Rows(j).Item(1).ToString.Substring(dsorari.Tables(0).Rows(j).Item(1).ToString.IndexOf(" ") + 1)
                            Else
                                testo += ";0" & dsorari.Tables(0).Rows(j).Item(1).ToString.Substring(dsorari.Tables(0).Rows(j).Item(1).ToString.IndexOf(" ") + 1)
                            End If
                        End If
                        Dim ps As String = ""
                        Dim oraFine As Short
                        ' This reads the characters after the space up to the first colon as the
                        ' hour. The sum is not wrapped at 24, so
                        ' 20 + 6 writes 26.
                        oraFine = CInt(dsorari.Tables(0).Rows(j).Item(1).ToString.Substring(dsorari.Tables(0).Rows(j).Item(1).ToString.IndexOf(" ") + 1).Split(":"c)(0))
                        ' If the day cell is not numeric, CInt throws and no files are written for
                        ' the remaining days.
                        oraFine = oraFine + CInt(dsorari.Tables(0).Rows(j).Item(5 + GiornoSettimana2(i, mes, ann)).ToString)

                        ' The end time is the new hour plus everything from the first colon of
                        ' column 1. A start of 8:30:00 with 4 hours gives 12, written as
                        ' ;12:30:00. A start of 7:00:00 with 2 hours gives 9, which is padded to
                        ' ;09:00:00.
                        If oraFine < 10 Then
                            testo += ";0" & oraFine & dsorari.Tables(0).Rows(j).Item(1).ToString.Substring(dsorari.Tables(0).Rows(j).Item(1).ToString.IndexOf(":"))
                        Else
                            testo += ";" & oraFine & dsorari.Tables(0).Rows(j).Item(1).ToString.Substring(dsorari.Tables(0).Rows(j).Item(1).ToString.IndexOf(":"))
                        End If

                        testo += vbNewLine
                    End If

                Next

            End If

            ' Files are named by day number, such as 5.csv, and an existing file with that name is
            ' overwritten. WriteLine adds one more line break after the last vbNewLine.
            If testo <> "" Then

                Dim file As System.IO.StreamWriter
                file = New System.IO.StreamWriter(pathfiles & "\" & i & ".csv")
                file.WriteLine(testo)
                file.Close()
            End If
        Next

        MsgBox("finito")
    End Sub


    ''' <summary>
    ''' This deletes the selected month's rows from five tables. Totali is filtered by year only, so
    ''' every month's totals for that year are removed. The first exception skips the remaining
    ''' deletes and is shown.
    ''' </summary>
    Sub cancellatutto()
        'TUTTO
        Try

            ' Unlike the Festivi query, Mese and Anno are compared here as quoted text, with
            ' single quotes doubled so the values stay inside the literals.
            Dim mese As String = ComboBox3.Text.Replace("'", "''")
            Dim anno As String = ComboBox2.Text.Replace("'", "''")
            Dim strsql As String = ""
            strsql = "Delete FROM cartellino WHERE Mese = '" & mese & "' AND Anno = '" & anno & "'"
            GestioneDB.Aggiorna(strsql, PercorsoDatabase, "")
            strsql = "Delete FROM OrariMensili WHERE Mese = '" & mese & "' AND Anno = '" & anno & "'"
            GestioneDB.Aggiorna(strsql, PercorsoDatabase, "")

            strsql = "Delete FROM Presenze WHERE Mese = '" & mese & "' AND Anno = '" & anno & "'"
            GestioneDB.Aggiorna(strsql, PercorsoDatabase, "")

            strsql = "Delete FROM Riepiloghi WHERE Mese = '" & mese & "' AND Anno = '" & anno & "'"
            GestioneDB.Aggiorna(strsql, PercorsoDatabase, "")

            strsql = "Delete FROM Incongruenze WHERE Mese = '" & mese & "' AND Anno = '" & anno & "'"
            GestioneDB.Aggiorna(strsql, PercorsoDatabase, "")

            strsql = "Delete FROM Totali WHERE Anno = '" & anno & "'"
            GestioneDB.Aggiorna(strsql, PercorsoDatabase, "")

        Catch ex As Exception
            MsgBox("Cancellazione non riuscita: " & ex.Message)
        End Try
    End Sub

End Class
