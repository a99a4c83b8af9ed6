' Lists the employees of the company chosen in Form1 and shows the clicked employee's fields in
' the form's detail controls. On Load, aggiorna reads the Dipendenti rows for Form1.pivaSel into
' the grid through the dv view and copies lookup items from Form1's combo boxes. Load then may run
' the passalivelli level migration and adapts the controls to marker files and to Form1.Opzione. A
' click on the grid runs DataGridView1_Click, which copies the selected row's cells, by position,
' into the detail controls. Both reads use the database file named by Form1.PercorsoDatabase.
Imports System.Data.SQLite
Imports System.IO

Partial Public Class Form8
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the grid from the database. It also refills ComboBox1 and ComboBox3 from Form1, so
    ''' it can run again later without leaving stale rows or items.
    ''' </summary>
    Private Sub aggiorna()
        If Form1.pivaSel = "" Then
            MsgBox("Nessuna azienda selezionata nella finestra principale")
            ' From Load the window has no handle yet: closing it there would dispose it under Show, so it closes once shown.
            If IsHandleCreated Then Me.Close() Else AddHandler Me.Shown, Sub() Me.Close()
        Else

        End If
        Dim sel As String
        Dim oggi As Date = Today.Date

        ' With CheckBox1 ticked, only employees whose Dimissione date is later than today are
        ' listed. The date from convertidata is placed in the SQL text, while the company code
        ' goes in as the @piva parameter.
        If CheckBox1.Checked = True Then
            sel = "SELECT * FROM Dipendenti WHERE Azienda = @piva AND Dimissione > date('" & convertidata(oggi) & "') Order by Cognome"
        Else
            sel = "SELECT * FROM Dipendenti WHERE Azienda = @piva Order by Cognome"

        End If


        Dim dbS1 As String = Form1.PercorsoDatabase
        Dim dbcon As SQLiteConnection
        ' Each call opens its own connection to the database file, and the Finally block closes it
        ' once Fill has run.
        dbcon = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & dbS1)
        Dim adapter As SQLiteDataAdapter
        Dim comm As SQLiteCommand
        adapter = New SQLiteDataAdapter(sel, dbcon)
        ' Only the adapter's own SelectCommand gets the @piva value, and that command is the one
        ' Fill runs.
        adapter.SelectCommand.Parameters.AddWithValue("@piva", Form1.pivaSel)
        comm = New SQLiteCommand(sel, dbcon)
        Dim dataset As New DataSet
        Dim dataset1 As DataSet
        Dim i As Short
        Try
            dbcon.Open()
            adapter.Fill(dataset, "Dipendenti")
        Catch ex As Exception

        Finally
            dbcon.Close()
        End Try
        ' Table keeps the table as filled, with the column types the provider gave it, next to the
        ' string-typed copy that the grid shows.
        Table = dataset.Tables(0)

        dataset1 = New DataSet
        ' Clone copies the schema but no rows. A DataColumn's DataType can only be changed while
        ' its table holds no data, so column 5 must be switched to String before ImportRow fills
        ' the copy.
        dataset1 = dataset.Clone

        dataset1.Tables(0).Columns(5).DataType = GetType(String)
        ' ImportRow copies each row's values into the cloned table, so column 5 now holds them as
        ' text.
        For Each row As DataRow In dataset.Tables(0).Rows
            dataset1.Tables(0).ImportRow(row)
        Next

        ' The grid is bound to dataset1's table through the dv view, not to dataset, so every
        ' later cell index refers to the string-typed copy.
        dv = New DataView
        dv.Table = dataset1.Tables(0)
        DataGridView1.DataSource = dv
        DataGridView1.AutoResizeColumns()

        ' This shows the selected company code until a grid click replaces it with the row's cell
        ' 9.
        TextBox8.Text = Form1.pivaSel

        ComboBox1.Items.Clear()
        ComboBox3.Items.Clear()

        ' Items are copied one at a time, in order, so ComboBox1 and ComboBox3 offer the same
        ' choices as Form1.ComboBox4 and Form1.ComboBox5.
        For i = 0 To Form1.ComboBox4.Items.Count - 1
            ComboBox1.Items.Add(Form1.ComboBox4.Items.Item(i))
        Next
        For i = 0 To Form1.ComboBox5.Items.Count - 1
            ComboBox3.Items.Add(Form1.ComboBox5.Items.Item(i))
        Next
        Try
            ' Each row's cell 5 is overwritten with the text of cell 65. This works only because
            ' column 5 was made String above. For example, a row whose cell 65 holds "X" shows "X"
            ' in column 5.
            For i = 0 To DataGridView1.Rows.Count - 1
                ' The inner Try handles one row at a time. A row whose cell 65 has no value throws
                ' on ToString, is skipped, and the loop goes on with the next row.
                Try
                    DataGridView1.Rows.Item(i).Cells(5).Value = DataGridView1.Rows.Item(i).Cells(65).Value.ToString

                Catch ex As Exception
                    Dim A As String = ex.ToString
                End Try

            Next

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The lists are loaded before the form is adapted. Everything after the aggiorna,
    ''' aggiornaGlobali and nuovo calls only changes visibility, labels and the default values of
    ''' controls.
    ''' </summary>
    Private Sub Form8_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        aggiorna()
        aggiornaGlobali()
        nuovo()

        Dim M As String = Application.StartupPath & "\nonpassa.txt"
        ' If nonpassa.txt sits next to the executable, the level migration is skipped. Otherwise
        ' it runs on every load.
        If File.Exists(M) = True Then
        Else
            passalivelli()
        End If

        TextBox5.Text = CodiceOrario
        TextBox9.Focus()
        Dim N As String = Application.StartupPath & "\Sololettura.txt"
        ' If Sololettura.txt is present, Button1, Button2 and Button3 are hidden, so the form can
        ' only be viewed.
        If File.Exists(N) = True Then
            Button3.Visible = False
            Button1.Visible = False
            Button2.Visible = False
        End If

        ' When Form1.InOutID is empty, CheckBox2, CheckBox3 and their labels are disabled.
        ' DataGridView1_Click still sets their Checked state from cells 22 and 24.
        If Form1.InOutID = "" Then
            CheckBox2.Enabled = False
            CheckBox3.Enabled = False
            Label24.Enabled = False
            Label25.Enabled = False
        End If
        If Form1.Opzione = "valnevia" Then
            Label9.Text = "Codice Commessa" & vbCrLf & "fisso"
            Label26.Text = "Commessa Impiegati"
            Label27.Text = "Ore Contratto"
            Button6.Visible = True
        End If
        Dim piva As String = Form1.pivaSel
        If Form1.Opzione = "zenvavo" And Form1.pivaSel = "123456789" Then
            Label14.Text = "Ditta"
        End If
        ' Under "zenvavo", ComboBox2 takes free text as well as listed items.
        If Form1.Opzione = "zenvavo" Then
            ComboBox2.DropDownStyle = ComboBoxStyle.DropDown
        End If
        If Form1.Opzione = "telvatra" Then
            Label26.Text = "Sede"
        End If
        If Form1.Opzione = "britenix" Then
            Label26.Text = "Codice Azienda "
        End If
        If Form1.Opzione = "zalrazo" Then
            Label26.Text = "Qualifica 1"
            Label27.Text = "Qualifica 2"
        End If

        If Form1.Opzione = "dorlelia" Then
            Label46.Visible = True
            ComboBox10.Visible = True
        End If

        ' TabPage7 and TabPage8 stay only under "renberix". Every other option removes them from
        ' TabControl1, and the 1900-01-01 value in DateTimePicker4 is the same empty-date value
        ' the click handler uses.
        If Form1.Opzione = "renberix" Then
            DateTimePicker4.Value = ("01/01/1900")

        Else
            TabControl1.TabPages.Remove(TabPage7)
            TabControl1.TabPages.Remove(TabPage8)

        End If


    End Sub


    ''' <summary>
    ''' Fills LivelloAlfa for each employee that has none yet. The value is derived from the numeric
    ''' Livello.
    ''' </summary>
    Sub passalivelli()
        Try
            Dim sel As String
            ' Selecting ID first and Livello second fixes the Item(0) and Item(1) positions that
            ' the loop reads.
            sel = "Select ID, Livello, LivelloAlfa from Dipendenti where (livelloalfa is null)"
            Dim DS As New DataSet
            DS = GestioneDB.Seleziona(sel, Form1.PercorsoDatabase, "")
            ' When every row already has a LivelloAlfa, nothing is written.
            If DS.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If
            Dim ID As Integer
            For ID = 0 To DS.Tables(0).Rows.Count - 1
                Dim up As String
                up = "Update Dipendenti set LivelloAlfa = @livello where id = @id"
                ' Each row gets its own connection. The Using blocks close it even when
                ' ExecuteNonQuery throws.
                Using dbcon As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
                    Using comm As New SQLiteCommand(up, dbcon)
                        ' Replace changes every "55" in the text, so a Livello of 55 becomes "5S",
                        ' 5555 becomes "5S5S", and 3 stays "3". A null Livello gives an empty
                        ' string, which is not null, so that row is not selected again on the next
                        ' load.
                        comm.Parameters.AddWithValue("@livello", DS.Tables(0).Rows(ID).Item(1).ToString.Replace("55", "5S"))
                        comm.Parameters.AddWithValue("@id", DS.Tables(0).Rows(ID).Item(0).ToString)
                        dbcon.Open()
                        comm.ExecuteNonQuery()
                    End Using
                End Using
                ' Livello is cleared only on the rows already converted, so if a later pass
                ' fails, the rows still to convert keep their Livello for the next load.
                up = "Update Dipendenti set Livello = null where LivelloAlfa is not null"
                ' This statement runs after each single row's update, not once after the loop.
                GestioneDB.Aggiorna(up, Form1.PercorsoDatabase, "")
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Cell indexes follow the column order of SELECT * on Dipendenti. Adding or reordering table
    ''' columns shifts every mapping below.
    ''' </summary>
    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        ' If no row is selected, SelectedRows(0) throws. The rest of this first block is skipped,
        ' and each later Try block fails on its own in the same way.
        Try
            ' These three are cleared first, so a failure earlier in this block leaves them empty
            ' instead of showing the previous employee's values.
            ComboBox5.Text = ""
            ComboBox6.Text = ""
            TextBox10.Text = ""
            TextBox1.Text = DataGridView1.SelectedRows(0).Cells(0).Value.ToString
            TextBox2.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString
            TextBox3.Text = DataGridView1.SelectedRows(0).Cells(2).Value.ToString

            ' The same surname-and-name text, cells 1 and 2 joined by a space, fills seven text
            ' boxes.
            TextBox23.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString & " " & DataGridView1.SelectedRows(0).Cells(2).Value.ToString
            TextBox24.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString & " " & DataGridView1.SelectedRows(0).Cells(2).Value.ToString
            TextBox25.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString & " " & DataGridView1.SelectedRows(0).Cells(2).Value.ToString
            TextBox26.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString & " " & DataGridView1.SelectedRows(0).Cells(2).Value.ToString
            TextBox31.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString & " " & DataGridView1.SelectedRows(0).Cells(2).Value.ToString
            TextBox38.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString & " " & DataGridView1.SelectedRows(0).Cells(2).Value.ToString
            TextBox48.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString & " " & DataGridView1.SelectedRows(0).Cells(2).Value.ToString

            TextBox4.Text = DataGridView1.SelectedRows(0).Cells(3).Value.ToString
            ComboBox1.Text = DataGridView1.SelectedRows(0).Cells(4).Value.ToString
            ' ComboBox2 reads cell 65, which aggiorna also copied into column 5 of every row.
            ComboBox2.Text = DataGridView1.SelectedRows(0).Cells(65).Value.ToString
            DateTimePicker1.Value = DataGridView1.SelectedRows(0).Cells(6).Value.ToString
            DateTimePicker2.Value = DataGridView1.SelectedRows(0).Cells(7).Value.ToString
            TextBox5.Text = DataGridView1.SelectedRows(0).Cells(8).Value.ToString
            TextBox8.Text = DataGridView1.SelectedRows(0).Cells(9).Value.ToString
            ComboBox3.Text = DataGridView1.SelectedRows(0).Cells(10).Value.ToString
            If DataGridView1.SelectedRows(0).Cells(11).Value.ToString = "" Then
                TextBox7.Text = ""
            Else
                TextBox7.Text = DataGridView1.SelectedRows(0).Cells(11).Value.ToString
            End If
            TextBox10.Text = DataGridView1.SelectedRows(0).Cells(12).Value.ToString
            If DataGridView1.SelectedRows(0).Cells(13).Value.ToString = "" Then
                ComboBox4.Text = ""
            Else
                ComboBox4.Text = DataGridView1.SelectedRows(0).Cells(13).Value.ToString
            End If
            TextBox11.Text = DataGridView1.SelectedRows(0).Cells(14).Value.ToString
            TextBox12.Text = DataGridView1.SelectedRows(0).Cells(15).Value.ToString
            TextBox13.Text = DataGridView1.SelectedRows(0).Cells(17).Value.ToString

            ComboBox5.Text = DataGridView1.SelectedRows(0).Cells(18).Value.ToString
            ComboBox6.Text = DataGridView1.SelectedRows(0).Cells(19).Value.ToString

        Catch ex As Exception

        End Try
        ' Cell 16 is read in its own Try, so a value that cannot be set as the date of
        ' DateTimePicker5 does not stop the fields after it.
        Try
            DateTimePicker5.Text = DataGridView1.SelectedRows(0).Cells(16).Value.ToString
        Catch ex2 As Exception

        End Try


        Try
            TextBox14.Text = DataGridView1.SelectedRows(0).Cells(20).Value.ToString
        Catch ex As Exception
            TextBox14.Text = ""
        End Try
        Try
            ComboBox7.Text = DataGridView1.SelectedRows(0).Cells(21).Value.ToString
        Catch ex As Exception

        End Try
        Try
            ' Only the exact lowercase text "si" ticks the box. Any other value, including an
            ' empty cell, leaves it unticked.
            If DataGridView1.SelectedRows(0).Cells(22).Value.ToString = "si" Then
                CheckBox2.Checked = True
            Else
                CheckBox2.Checked = False
            End If
            TextBox15.Text = DataGridView1.SelectedRows(0).Cells(23).Value.ToString
            If DataGridView1.SelectedRows(0).Cells(24).Value.ToString = "si" Then
                CheckBox3.Checked = True
            Else
                CheckBox3.Checked = False
            End If
            TextBox16.Text = DataGridView1.SelectedRows(0).Cells(25).Value.ToString
        Catch ex As Exception

        End Try

        Try
            TextBox17.Text = DataGridView1.SelectedRows(0).Cells(26).Value.ToString
        Catch ex As Exception

        End Try
        Try
            TextBox18.Text = DataGridView1.SelectedRows(0).Cells(27).Value.ToString
        Catch ex As Exception

        End Try
        Try
            ' The cell's value is assigned without ToString. If it cannot be converted to text,
            ' the Catch empties the box.
            TextBox19.Text = DataGridView1.SelectedRows(0).Cells(28).Value
        Catch ex As Exception
            TextBox19.Text = ""
        End Try
        Try
            ' Cell 29 holds two parts joined by "-". For example, "12-34" puts "12" in
            ' MaskedTextBox2 and "34" in MaskedTextBox3. Text without a dash has no second
            ' element, so the Catch clears both boxes.
            Dim numautori() As Object = DataGridView1.SelectedRows(0).Cells(29).Value.ToString.Split("-")
            MaskedTextBox2.Text = numautori(0).ToString
            MaskedTextBox3.Text = numautori(1).ToString
        Catch ex As Exception
            MaskedTextBox2.Text = ""
            MaskedTextBox3.Text = ""
        End Try
        Try
            TextBox20.Text = DataGridView1.SelectedRows(0).Cells(30).Value.ToString
        Catch ex As Exception
            TextBox20.Text = ""
        End Try
        Try
            TextBox21.Text = DataGridView1.SelectedRows(0).Cells(31).Value.ToString
        Catch ex As Exception
            TextBox21.Text = ""
        End Try
        Try
            TextBox22.Text = DataGridView1.SelectedRows(0).Cells(32).Value.ToString
        Catch ex As Exception
            TextBox22.Text = ""
        End Try
        Try
            ComboBox8.Text = DataGridView1.SelectedRows(0).Cells(33).Value.ToString
        Catch ex As Exception
            ComboBox8.Text = ""
        End Try
        Try
            ' Cell 34 works the same way with ";" as the separator. For example, "7;8" gives "7"
            ' and "8", and text without a semicolon clears both boxes.
            Dim Valutaziione() As String = DataGridView1.SelectedRows(0).Cells(34).Value.ToString.Split(";")
            TextBox32.Text = Valutaziione(0).ToString
            TextBox33.Text = Valutaziione(1).ToString
        Catch ex As Exception
            TextBox32.Text = ""
            TextBox33.Text = ""
        End Try


        Try
            MaskedTextBox4.Text = DataGridView1.SelectedRows(0).Cells(35).Value.ToString
        Catch ex As Exception
            MaskedTextBox4.Text = ""
        End Try

        Try
            ComboBox9.Text = DataGridView1.SelectedRows(0).Cells(36).Value.ToString
        Catch ex As Exception
            ComboBox9.Text = ""
        End Try
        Try
            ComboBox10.Text = DataGridView1.SelectedRows(0).Cells(37).Value.ToString
        Catch ex As Exception
            ComboBox10.Text = ""
        End Try
        Try
            ComboBox11.Text = DataGridView1.SelectedRows(0).Cells(38).Value.ToString
        Catch ex As Exception
            ComboBox11.Text = ""
        End Try
        Try
            TextBox34.Text = DataGridView1.SelectedRows(0).Cells(39).Value.ToString
        Catch ex As Exception
            TextBox34.Text = ""
        End Try
        Try
            TextBox35.Text = DataGridView1.SelectedRows(0).Cells(40).Value.ToString
        Catch ex As Exception
            TextBox35.Text = ""
        End Try
        Try
            ComboBox12.Text = DataGridView1.SelectedRows(0).Cells(41).Value.ToString
        Catch ex As Exception
            ComboBox12.Text = ""
        End Try
        Try
            ComboBox13.Text = DataGridView1.SelectedRows(0).Cells(42).Value.ToString
        Catch ex As Exception
            ComboBox13.Text = ""
        End Try

        Try
            ComboBox14.Text = DataGridView1.SelectedRows(0).Cells(43).Value.ToString
        Catch ex As Exception
            ComboBox14.Text = ""
        End Try
        ' The description of the work schedule is looked up by the id that TextBox5 just received
        ' from cell 8. If no OrariLavoro row matches, Rows(0) throws and TextBox36 keeps its
        ' earlier text.
        Try
            Dim orario As New DataSet
            Using dbcon As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
                Using adapter As New SQLiteDataAdapter("SELECT descrizione FROM OrariLavoro where id = @id", dbcon)
                    adapter.SelectCommand.Parameters.AddWithValue("@id", TextBox5.Text)
                    adapter.Fill(orario)
                End Using
            End Using
            TextBox36.Text = orario.Tables(0).Rows(0).Item(0).ToString
        Catch ex As Exception

        End Try

        ' Cells 44 to 69, except 65, are read in one block, so the first failing cell leaves the
        ' rest of this group showing the previous selection.
        Try
            TextBox37.Text = DataGridView1.SelectedRows(0).Cells(44).Value.ToString
            TextBox39.Text = DataGridView1.SelectedRows(0).Cells(45).Value.ToString
            TextBox40.Text = DataGridView1.SelectedRows(0).Cells(46).Value.ToString
            ComboBox15.Text = DataGridView1.SelectedRows(0).Cells(47).Value.ToString
            TextBox41.Text = DataGridView1.SelectedRows(0).Cells(48).Value.ToString
            TextBox42.Text = DataGridView1.SelectedRows(0).Cells(49).Value.ToString
            TextBox43.Text = DataGridView1.SelectedRows(0).Cells(50).Value.ToString
            ComboBox16.Text = DataGridView1.SelectedRows(0).Cells(51).Value.ToString
            TextBox44.Text = DataGridView1.SelectedRows(0).Cells(52).Value.ToString
            TextBox45.Text = DataGridView1.SelectedRows(0).Cells(53).Value.ToString
            TextBox46.Text = DataGridView1.SelectedRows(0).Cells(54).Value.ToString
            TextBox47.Text = DataGridView1.SelectedRows(0).Cells(55).Value.ToString
            TextBox50.Text = DataGridView1.SelectedRows(0).Cells(56).Value.ToString
            TextBox51.Text = DataGridView1.SelectedRows(0).Cells(57).Value.ToString
            TextBox49.Text = DataGridView1.SelectedRows(0).Cells(58).Value.ToString
            ComboBox17.Text = DataGridView1.SelectedRows(0).Cells(59).Value.ToString

            ' An empty date cell shows 1900-01-01, the same value Load puts in DateTimePicker4
            ' under "renberix".
            If DataGridView1.SelectedRows(0).Cells(60).Value.ToString <> "" Then
                DateTimePicker4.Value = DataGridView1.SelectedRows(0).Cells(60).Value.ToString
            Else
                DateTimePicker4.Value = ("01/01/1900 00:00:00")
            End If
            TextBox53.Text = DataGridView1.SelectedRows(0).Cells(61).Value.ToString
            TextBox54.Text = DataGridView1.SelectedRows(0).Cells(62).Value.ToString
            TextBox52.Text = DataGridView1.SelectedRows(0).Cells(63).Value.ToString
            TextBox55.Text = DataGridView1.SelectedRows(0).Cells(64).Value.ToString

            If DataGridView1.SelectedRows(0).Cells(66).Value.ToString <> "" Then
                DateTimePicker7.Value = DataGridView1.SelectedRows(0).Cells(66).Value.ToString
            Else
                DateTimePicker7.Value = ("01/01/1900 00:00:00")
            End If

            If DataGridView1.SelectedRows(0).Cells(67).Value.ToString <> "" Then
                DateTimePicker8.Value = DataGridView1.SelectedRows(0).Cells(67).Value.ToString
            Else
                DateTimePicker8.Value = ("01/01/1900 00:00:00")
            End If
            ComboBox19.Text = DataGridView1.SelectedRows(0).Cells(68).Value.ToString
            TextBox59.Text = DataGridView1.SelectedRows(0).Cells(69).Value.ToString

        Catch ex As Exception

        End Try
        Try
            DateTimePicker3.Value = ""
        Catch ex As Exception

        End Try
        ' These two calls run after all the Try blocks, whatever happened in them, because none of
        ' the blocks leaves the method.
        caricaallegati()
        Caricascadenze()

    End Sub
End Class
