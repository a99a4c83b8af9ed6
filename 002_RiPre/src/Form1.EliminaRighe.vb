' Deletes the rows selected in the grid of the active tab from the SQLite database at
' PercorsoDatabase, after a yes/no confirmation. Tab 0 removes Incongruenze records by the ID in
' each row's first cell, tab 1 removes Presenze records matched on four fields, and tab 2 removes
' Riepiloghi records by ID. Afterwards it reports the update and reloads the data through
' aggiornaIncongrui or aggiorna.
Imports System.Data.SQLite
Imports Syncfusion.XlsIO
Imports System.Math
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Try
            If TabControl1.SelectedIndex = 0 Then
                ' Answering No leaves the database untouched and skips the refresh.
                If MsgBox("Sei sicuro di voler eliminare le righe selezionate?", vbYesNo) = vbYes Then
                    Using cnn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
                    Dim i As Integer

                    cnn.Open()
                    ' One DELETE runs per selected row on the same open connection, each
                    ' committing on its own; with no rows selected the loop is skipped but the
                    ' message still appears.
                    For i = 0 To DataGridView2.SelectedRows.Count - 1
                        ' CInt throws on an empty or non-numeric first cell, which sends control
                        ' to the Catch.
                        Dim sql As String = "DELETE From Incongruenze WHERE ID = " & CInt(DataGridView2.SelectedRows(i).Cells(0).Value)
                        Dim cmd As Object = New SQLiteCommand(sql, cnn)
                        Dim myInteger As Integer = cmd.ExecuteNonQuery
                    Next

                    cnn.Close()
                    MsgBox("Archivio aggiornato")
                    End Using

                    ' Runs after the Using block has closed the connection, so the reload sees the
                    ' committed deletions.
                    aggiornaIncongrui()
                End If
            ElseIf TabControl1.SelectedIndex = 1 Then
                If MsgBox("Sei sicuro di voler eliminare le righe selezionate?", vbYesNo) = vbYes Then
                    Using cnn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
                    Dim i As Integer

                    cnn.Open()
                    For i = 0 To DataGridView1.SelectedRows.Count - 1
                        ' Year and month come from the combo boxes rather than the row, so a row
                        ' only matches if it belongs to the period currently selected.
                        Dim sql As String = "DELETE From Presenze WHERE CognomeNome = @CognomeNome AND Anno = @Anno AND Mese = @Mese AND RigaOre = @RigaOre"
                        Dim cmd As Object = New SQLiteCommand(sql, cnn)
                        cmd.Parameters.AddWithValue("@CognomeNome", DataGridView1.SelectedRows(i).Cells(2).Value.ToString)
                        cmd.Parameters.AddWithValue("@Anno", ComboBox2.Text)
                        cmd.Parameters.AddWithValue("@Mese", ComboBox3.Text)
                        ' ToString throws if the cell value is Nothing.
                        cmd.Parameters.AddWithValue("@RigaOre", DataGridView1.SelectedRows(i).Cells(5).Value.ToString)
                        Dim myInteger As Integer = cmd.ExecuteNonQuery
                    Next

                    cnn.Close()
                    End Using
                    MsgBox("Archivio aggiornato")

                    aggiorna()
                End If
            ElseIf TabControl1.SelectedIndex = 2 Then
                If MsgBox("Sei sicuro di voler eliminare le righe selezionate?", vbYesNo) = vbYes Then
                    Using cnn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
                    Dim i As Integer

                    cnn.Open()
                    For i = 0 To DataGridView3.SelectedRows.Count - 1
                        Dim sql As String = "DELETE From Riepiloghi WHERE ID = " & CInt(DataGridView3.SelectedRows(i).Cells(0).Value)
                        Dim cmd As Object = New SQLiteCommand(sql, cnn)
                        Dim myInteger As Integer = cmd.ExecuteNonQuery
                    Next

                    cnn.Close()
                    End Using
                    MsgBox("Archivio aggiornato")

                    aggiorna()
                End If
            End If
        Catch ex As Exception
            ' Rows deleted before a failure stay deleted, and no refresh runs.
            MsgBox("errore2 " & ex.Message)
        End Try
    End Sub

End Class
