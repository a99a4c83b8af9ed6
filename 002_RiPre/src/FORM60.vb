''' <summary>
''' Loads the Assenze table into the grid when opened; Button4 sends the second-column values of the
''' selected rows to Form59's TextBox1 and closes.
''' </summary>
Public Class Form60

    Private Sub Form60_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        aggiorna()
    End Sub
    Public Sub aggiorna()

        Try
            Dim StrSql As String = "SELECT * FROM Assenze "
            Dim ds As New DataSet
            ds = GestioneDB.Seleziona(StrSql, Form1.PercorsoDatabase, "")
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
            ' On failure only the error text is shown and the grid keeps its previous source.
            MsgBox(ex.Message)

        End Try

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim testo As String = ""

        Dim r As Int16
        For r = 0 To DataGridView1.SelectedRows.Count - 1
            ' Each value is followed by a comma, so values 3 and 7 give "3,7,".
            testo &= DataGridView1.SelectedRows(r).Cells(1).Value.ToString & ","
        Next
        Form59.TextBox1.Text = testo
        Me.Close()
    End Sub
End Class
