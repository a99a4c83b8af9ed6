' Event handlers on the main form that open two other forms, run a batch over the employee table
' and delete one employee's card for a chosen month. The batch reads every row of Dipendenti,
' fills Form10's text boxes from each row active in the month and year picked in ComboBox3 and
' ComboBox2, then clicks Form10's Button2. The delete handler also takes the month and year from
' those two combo boxes.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SQLite
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub OrariAutomaticiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OrariAutomaticiToolStripMenuItem.Click
        Form51.Show()
    End Sub

    Private Sub CancellazioneDatiToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancellazioneDatiToolStripMenuItem.Click
        Form52.Show()
    End Sub

    Private Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' The flag stays True for the whole batch, and the Finally block clears it even when an
        ' exception stops the loop.
        tuttincongrui = True
        Try
        Dim sTblName As String = "[Dipendenti]"
        Dim ds3 As DataSet = Seleziona("SELECT * FROM " & sTblName, PercorsoDatabase, "")
        Form10.Show()
        Dim i As Integer
        Dim mese As String = ComboBox3.Text
        Dim anno As String = ComboBox2.Text
        For i = 0 To ds3.Tables(0).Rows.Count - 1
            ' Columns 6 and 7 act as a start and end date. For month 3 of 2023, a row is skipped
            ' when column 6 falls after that month's last day or column 7 falls before 01/3/2023.
            If CDate(ds3.Tables(0).Rows(i).Item(6)) > CDate(UltimoGiorno(CInt(mese), CInt(anno)) & "/" & mese & "/" & anno) OrElse CDate(ds3.Tables(0).Rows(i).Item(7)) < CDate("01" & "/" & mese & "/" & anno) Then Continue For
            Form10.TextBox17.Text = ds3.Tables(0).Rows(i).Item(0).ToString
            Form10.TextBox13.Text = ds3.Tables(0).Rows(i).Item(1).ToString
            Form10.TextBox12.Text = ds3.Tables(0).Rows(i).Item(2).ToString
            Form10.TextBox14.Text = ds3.Tables(0).Rows(i).Item(3).ToString
            Form10.TextBox15.Text = ds3.Tables(0).Rows(i).Item(4).ToString
            Form10.TextBox16.Text = ds3.Tables(0).Rows(i).Item(5).ToString
            Form10.TextBox18.Text = ds3.Tables(0).Rows(i).Item(8).ToString
            Form10.TextBox29.Text = ds3.Tables(0).Rows(i).Item(11).ToString
            Form10.TextBox28.Text = ds3.Tables(0).Rows(i).Item(12).ToString
            Form10.TextBox40.Text = ds3.Tables(0).Rows(i).Item(13).ToString
            ' A row that leaves either Form10 combo box empty is passed over without a click.
            If Form10.ComboBox4.Text <> "" And Form10.ComboBox5.Text <> "" Then Form10.Button2.PerformClick()
        Next
        Finally
        Form10.Close()
        tuttincongrui = False
        End Try

    End Sub

    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim numdip As String
        If DataGridView2.SelectedRows.Count = 0 Then
            MsgBox("Selezionare un dipendente.")
            Exit Sub
        End If
        numdip = DataGridView2.SelectedRows.Item(0).Cells(1).Value.ToString
        If MsgBox("Confermi la cancellazione del cartellino?", MsgBoxStyle.YesNo) = vbYes Then

            'cancellazione cartellino dipendente note
            Dim codice As Long
            Dim annoNum As Integer
            Dim meseNum As Integer
            ' If any of the three values fails to parse, the handler exits silently. Because only
            ' parsed numbers reach the SQL text, the DELETE gets no raw text.
            If Not Long.TryParse(numdip, codice) OrElse Not Integer.TryParse(ComboBox2.Text, annoNum) OrElse Not Integer.TryParse(ComboBox3.Text, meseNum) Then Exit Sub
            Dim s6 As String = "DELETE FROM CARTELLINO WHERE CodDip = " & codice.ToString & _
                    " AND ANNO = " & annoNum.ToString & " AND Mese = " & meseNum.ToString
            GestioneDB.Aggiorna(s6, PercorsoDatabase, "")
            ' The Button3 handler runs only after a confirmed delete.
            Button3.PerformClick()
        End If
    End Sub

    End Class
