' Handles three actions on the employee form: handing a grid row to another form, preparing a new
' employee and deleting one. A double-click reads the selected row's cells by position and copies
' chosen columns into another open form, picked by the mode code in TextBox6, then closes this
' form. Button1 runs nuovo, which takes the next ID from the Dipendenti table, builds a code into
' TextBox7 and blanks the entry fields without writing anything. Button2 checks related tables for
' rows tied to the ID in TextBox1, asks for confirmation and deletes the Dipendenti row. It then
' calls cancelladaalertskebby, which reads TextBox1 and TextBox7, and only after that calls
' aggiorna.
Imports System.Data.SQLite
Imports System.Data.SqlClient

Partial Public Class Form8
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Holds the numeric Dipendenti ID; nuovo fills it, and Button2_Click and cancelladaalertskebby
    ''' delete and update by it.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Mode code read on double-click: 1, 2, 3, 111, 6 or 7 picks the receiving form, and any other
    ''' value makes a double-click do nothing.
    ''' </summary>
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Holds the code built by nuovo; cancelladaalertskebby matches code_id against this text.
    ''' </summary>
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Company name used as the Azienda filter when Button2_Click looks for Presenze and Riepiloghi
    ''' rows.
    ''' </summary>
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' cancelladaalertskebby removes the remote alert rows only when both CheckBox2 and CheckBox3
    ''' are unchecked.
    ''' </summary>
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox

    Private Sub DataGridView1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles DataGridView1.CellDoubleClick

        ' A double-click with no row selected, as on an empty grid, hands on nobody.
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' Columns are read by index, so reordering the grid's columns changes which value reaches
        ' each field of the receiving form.
        If TextBox6.Text = "1" Then
            Form10.TextBox17.Text = DataGridView1.SelectedRows.Item(0).Cells(0).Value.ToString()
            Form10.TextBox13.Text = DataGridView1.SelectedRows.Item(0).Cells(1).Value.ToString()
            Form10.TextBox12.Text = DataGridView1.SelectedRows.Item(0).Cells(2).Value.ToString()
            Form10.TextBox14.Text = DataGridView1.SelectedRows.Item(0).Cells(3).Value.ToString()
            Form10.TextBox15.Text = DataGridView1.SelectedRows.Item(0).Cells(4).Value.ToString()
            Form10.TextBox16.Text = DataGridView1.SelectedRows.Item(0).Cells(5).Value.ToString()
            Form10.TextBox18.Text = DataGridView1.SelectedRows.Item(0).Cells(8).Value.ToString()
            Form10.TextBox29.Text = DataGridView1.SelectedRows.Item(0).Cells(11).Value.ToString()
            Form10.TextBox28.Text = DataGridView1.SelectedRows.Item(0).Cells(12).Value.ToString()
            Dim s1 As String = DataGridView1.SelectedRows.Item(0).Cells(13).Value.ToString()
            Form10.TextBox40.Text = DataGridView1.SelectedRows.Item(0).Cells(13).Value.ToString()
            Form10.TextBox47.Text = DataGridView1.SelectedRows.Item(0).Cells(20).Value.ToString()
            ' Form10's Button2 is clicked only when both of its combo boxes already hold text, so
            ' copying the row can start that action with no further input.
            If Form10.ComboBox4.Text <> "" And Form10.ComboBox5.Text <> "" Then
                Form10.Button2.PerformClick()
            End If

            ' Any error reading column 26, such as a grid with fewer than 27 columns, is
            ' swallowed, so the form still closes and Form10 still gets focus.
            Try
                Form10.TextBox55.Text = DataGridView1.SelectedRows.Item(0).Cells(26).Value.ToString()
                Form10.sederistorazione = DataGridView1.SelectedRows.Item(0).Cells(26).Value.ToString()
            Catch ex As Exception

            End Try

            Me.Close()
            Form10.Focus()
        ElseIf TextBox6.Text = "2" Then
            Form14.TextBox4.Text = DataGridView1.SelectedRows.Item(0).Cells(0).Value.ToString()

            Form14.TextBox5.Text = DataGridView1.SelectedRows.Item(0).Cells(8).Value.ToString()

            ' Joins columns 1 and 2 with one space, so "X" and "Y" become "X Y".
            Form14.TextBox7.Text = DataGridView1.SelectedRows.Item(0).Cells(1).Value.ToString() & " " & DataGridView1.SelectedRows.Item(0).Cells(2).Value.ToString()
            Me.Close()
            Form14.Focus()


        ElseIf TextBox6.Text = "3" Then
            ' Modes 3 and 111 pass column 11 instead of the ID in column 0, and neither one gives
            ' focus to the receiving form.
            Form25.TextBox1.Text = DataGridView1.SelectedRows.Item(0).Cells(11).Value.ToString()
            Me.Close()

        ElseIf TextBox6.Text = "111" Then
            Form37.TextBox1.Text = DataGridView1.SelectedRows.Item(0).Cells(11).Value.ToString()
            Form37.TextBox2.Text = DataGridView1.SelectedRows.Item(0).Cells(1).Value.ToString() 'nome
            Form37.TextBox3.Text = DataGridView1.SelectedRows.Item(0).Cells(2).Value.ToString() 'cognome

            Me.Close()
        ElseIf TextBox6.Text = "6" Then
            Form63.TextBox4.Text = DataGridView1.SelectedRows.Item(0).Cells(0).Value.ToString()
            Form63.TextBox7.Text = DataGridView1.SelectedRows.Item(0).Cells(1).Value.ToString() 'nome


            Form63.Focus()
            Me.Close()

        ElseIf TextBox6.Text = "7" Then
            Form32.TextBox4.Text = DataGridView1.SelectedRows.Item(0).Cells(0).Value.ToString()


            Form32.Focus()
            Me.Close()

        End If

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        nuovo()
    End Sub

    Sub nuovo()
        Dim SqlString As String
        Dim conn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
        ' Sorting IDs in descending order puts the largest first, so row 0 plus one is the next
        ' ID: with IDs 7, 12 and 3 the form gets 13, and an empty table gives 1.
        SqlString = "SELECT ID FROM Dipendenti Order by ID Desc"
        Dim da As SQLiteDataAdapter = New SQLiteDataAdapter(SqlString, conn)
        Dim comm As SQLiteCommand = New SQLiteCommand(SqlString, conn)

        Dim MyDataSet As DataSet = New DataSet
        ' Fill opens and closes the connection itself, so no Open call is needed here.
        da.Fill(MyDataSet, "Dipendenti")

        If MyDataSet.Tables(0).Rows.Count = 0 Then
            TextBox1.Text = "1"
        Else
            TextBox1.Text = CInt(MyDataSet.Tables(0).Rows(0).Item(0)) + 1
        End If

        Dim id As String
        ' Pads the ID into a six-character code that starts with 1: ID 13 has length 2, giving
        ' "1000" + "13" = "100013", and ID 1234 gives "101234". For an ID of five or more digits
        ' no branch runs and id stays unset.
        Try
            If TextBox1.Text.Length = 1 Then
                id = "10000" + TextBox1.Text
            ElseIf TextBox1.Text.Length = 2 Then
                id = "1000" + TextBox1.Text
            ElseIf TextBox1.Text.Length = 3 Then
                id = "100" + TextBox1.Text
            ElseIf TextBox1.Text.Length = 4 Then
                id = "10" + TextBox1.Text
            End If
        Catch ex As Exception

        End Try

        ' In this mode the code is the highest codrilvir plus one, with no padding, and it
        ' replaces the code built above; with no codrilvir yet the code above stays.
        If Form1.Opzione = "clientedemo" Then
            'dobbiamo prendere questo id da un altro posto
            Dim s As String = "SELECT codrilvir FROM Dipendenti Order by codrilvir desc"
            Dim MyDataSet2 As DataSet
            MyDataSet2 = GestioneDB.Seleziona(s, Form1.PercorsoDatabase, "")
            ' Row 0 holds the largest codrilvir, and SQLite sorts NULLs last in descending order,
            ' so the DBNull test matters only when every codrilvir is NULL. A top value of 250
            ' gives the code 251.
            If MyDataSet2.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(MyDataSet2.Tables(0).Rows(0).Item(0)) Then id = CInt(MyDataSet2.Tables(0).Rows(0).Item(0)) + 1
        End If


        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        Try
            ' If id was never set, as for a five-digit ID with no codrilvir to replace it,
            ' ToString throws and the code field is left empty.
            TextBox7.Text = id.ToString()
        Catch ex As Exception
            TextBox7.Text = ""
        End Try

        TextBox10.Text = ""
        TextBox11.Text = ""
        TextBox12.Text = ""
        TextBox13.Text = ""

        DateTimePicker5.Text = ""

        TextBox20.Text = ""
        TextBox22.Text = ""
        TextBox21.Text = ""

        TextBox37.Text = ""
        TextBox39.Text = ""
        TextBox40.Text = ""
        ComboBox15.Text = ""

        TextBox41.Text = ""
        TextBox42.Text = ""
        TextBox43.Text = ""
        ComboBox16.Text = ""

        TextBox44.Text = ""
        TextBox45.Text = ""
        TextBox46.Text = ""
        TextBox47.Text = ""

        TextBox50.Text = ""
        TextBox51.Text = ""
        TextBox49.Text = ""
        ComboBox17.Text = ""

        ' Sets the picker to a fixed date of 1 January 1900 instead of clearing it; this string
        ' parses the same in day-first and month-first cultures.
        DateTimePicker4.Value = "01/01/1900 00:00:00"
        TextBox53.Text = ""
        TextBox54.Text = ""
        TextBox52.Text = ""

        TextBox55.Text = ""
        ComboBox19.Text = ""

        TextBox9.Focus()

    End Sub

    ''' <summary>
    ''' Deletes the employee whose ID is in TextBox1, with an extra warning when related tables
    ''' still hold data for that worker.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim sqlquery As String
        ' Starts False and becomes True when AssenzeGiorni, Presenze or Riepiloghi has a row for
        ' this worker; the Cartellino and Incongruenze queries run but never change it.
        Dim cond As Boolean
        If TextBox1.Text <> "" Then
            Try
                ' CInt throws on a non-numeric ID, and the outer Catch then shows the message, so
                ' nothing is deleted.
                sqlquery = "SELECT * FROM AssenzeGiorni WHERE CodDip = " & CInt(TextBox1.Text)
                Dim connessione As String = Form1.PercorsoDatabase
                Dim conn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & connessione)
                Dim da As SQLiteDataAdapter = New SQLiteDataAdapter(sqlquery, conn)
                Dim MyDataSet As DataSet = New DataSet
                da.Fill(MyDataSet, "AssenzeGiorni")
                If MyDataSet.Tables(0).Rows.Count = 0 Then

                Else
                    cond = True
                End If


                'cartellino
                sqlquery = "SELECT * FROM Cartellino WHERE CodDip = " & CInt(TextBox1.Text)
                da = New SQLiteDataAdapter(sqlquery, conn)
                MyDataSet = New DataSet
                da.Fill(MyDataSet, "Cartellino")
                If MyDataSet.Tables(0).Rows.Count = 0 Then

                Else

                End If

                'incongruenze
                sqlquery = "SELECT * FROM Incongruenze WHERE CodDip = " & CInt(TextBox1.Text)
                da = New SQLiteDataAdapter(sqlquery, conn)
                MyDataSet = New DataSet
                da.Fill(MyDataSet, "Incongruenze")

                'Presenze
                sqlquery = "SELECT * FROM Presenze WHERE CodDip = " & CInt(TextBox1.Text) & " AND Azienda = @azienda"
                da = New SQLiteDataAdapter(sqlquery, conn)
                da.SelectCommand.Parameters.AddWithValue("@azienda", TextBox8.Text)
                MyDataSet = New DataSet
                da.Fill(MyDataSet, "Presenze")
                If MyDataSet.Tables(0).Rows.Count = 0 Then

                Else
                    cond = True
                End If

                'riepilogo
                sqlquery = "SELECT * FROM Riepiloghi WHERE CognomeNome = @cognomenome AND Azienda = @azienda"
                da = New SQLiteDataAdapter(sqlquery, conn)
                ' Riepiloghi is matched by the name and surname joined with one space rather than
                ' by ID, so a different spacing or word order finds no rows.
                da.SelectCommand.Parameters.AddWithValue("@cognomenome", TextBox2.Text & " " & TextBox3.Text)
                da.SelectCommand.Parameters.AddWithValue("@azienda", TextBox8.Text)
                MyDataSet = New DataSet
                da.Fill(MyDataSet, "Riepiloghi")
                If MyDataSet.Tables(0).Rows.Count = 0 Then

                Else
                    cond = True
                End If


                ' When related data exists, deleting takes two Yes answers; otherwise only the
                ' final confirmation is asked.
                If cond = True Then
                    If MsgBox("Sono presenti dei dati relativamente al lavoratore selezionato nel database, cancellando il nominativo non sarà più possibile visualizzare il relativo cartellino presenze, procedere comunque con la procedura di cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        'nessun problema procidiamo alla cancellazione
                    Else
                        Exit Sub
                    End If
                End If

                If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    'cancella
                    Dim conn1 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase)
                    ' Unlike Fill, ExecuteNonQuery needs an open connection, so this connection is
                    ' opened and closed explicitly.
                    conn1.Open()
                    sqlquery = "Delete FROM Dipendenti WHERE ID = " & CInt(TextBox1.Text)
                    Dim cmd As Object
                    cmd = New SQLiteCommand(sqlquery, conn1)
                    ' The row count in a is not examined, so the alert cleanup and aggiorna run
                    ' even when no Dipendenti row matched.
                    Dim a As Integer = cmd.ExecuteNonQuery()
                    conn1.Close()
                    cancelladaalertskebby() 'cancella i dati da alertskebby
                    aggiorna()
                End If
            Catch ex As Exception
                ' Any failure, from the ID conversion to the delete, shows its message here; a
                ' delete that already ran is not undone.
                MsgBox("errore " & ex.Message)
            End Try
        Else
            MsgBox("E' necessario selezionare un lavoratore prima di effettuare una cancellazione")
        End If
    End Sub

    ''' <summary>
    ''' Removes the worker's rows from the SQL Server table dbo.alertinout, matched by Form1.InOutID
    ''' and the code in TextBox7, then blanks the two alert columns of the local Dipendenti row by
    ''' ID.
    ''' </summary>
    Sub cancelladaalertskebby()
        'cancellazione anche da alertskebby
        If CheckBox2.Checked = False And CheckBox3.Checked = False Then
            Try
                Dim stringaconnessione As String = Form1.stringacon
                Dim conn As SqlConnection = New SqlConnection()
                conn.ConnectionString = stringaconnessione
                Dim sql As String = "Delete from dbo.alertinout where cookie = @cookie and code_id = @codeid"
                Dim myCommand As SqlCommand = New SqlCommand(sql, conn)
                myCommand.Parameters.AddWithValue("@cookie", Form1.InOutID)
                myCommand.Parameters.AddWithValue("@codeid", TextBox7.Text)
                ' The connection opens only after both parameters are bound and closes right after
                ' the single delete.
                conn.Open()
                Dim tot As Integer = myCommand.ExecuteNonQuery
                myCommand.Dispose()
                conn.Close()
                'modifica anche nel database
                sql = "update dipendenti set alertmailskebby = '', alertsmsskebby = '' WHERE ID = " & CInt(TextBox1.Text)
                GestioneDB.Aggiorna(sql, Form1.PercorsoDatabase, "")
            Catch ex As Exception

            End Try


        End If
    End Sub

End Class
