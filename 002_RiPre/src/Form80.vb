Imports System.Data.SQLite

Public Class Form80

    ''' <summary>
    ''' "Riepilogo sedi": the month's totals per site that caricadettagliosedi writes into
    ''' DettaglioSediMensili (Button25 runs it before opening this window).
    ''' </summary>
    Private Sub Form80_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim ds As New DataSet
            Using da As New SQLiteDataAdapter("SELECT Sede, Descrizione, TotaleOre FROM DettaglioSediMensili WHERE Anno = @anno AND Mese = @mese ORDER BY Sede, ID", "Data Source=" & Form1.PercorsoDatabase)
                da.SelectCommand.Parameters.AddWithValue("@anno", Form1.ComboBox2.Text)
                da.SelectCommand.Parameters.AddWithValue("@mese", Form1.ComboBox3.Text)
                da.Fill(ds)
            End Using
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
