Imports System.Drawing.Printing

Public Class SampleForm

    Public orrizontale As Boolean = False

    ''' <summary>
    ''' The next grid row to print. BeginPrint sets it back to the first row for every print or
    ''' preview.
    ''' </summary>
    Private rigaStampa As Integer

    ''' <summary>
    ''' Prints the grid at once on the default printer, with no preview.
    ''' </summary>
    Public Sub stampiamo()
        PrintDocument1.DefaultPageSettings.Landscape = orrizontale
        PrintDocument1.Print()
    End Sub

    ''' <summary>
    ''' "Stampa": the preview first; its print button sends the pages to the printer.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        PrintDocument1.DefaultPageSettings.Landscape = orrizontale
        PrintPreviewDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' "Permessi..." in the grid's menu: the rights of the grid, which decide the exports its menu
    ''' offers.
    ''' </summary>
    Private Sub DataGridViewExtensionComponent1_PermissionsRequested(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridViewExtensionComponent1.PermissionsRequested
        Dim dialogo As New PermissionsDialog(CType(sender, DataGridView).Name)
        dialogo.ShowDialog()
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles PrintDocument1.BeginPrint
        rigaStampa = 0
    End Sub

    ''' <summary>
    ''' One page: the title (TextBox2) on the first page, then the column headers and as many rows
    ''' as fit, the rest going on the next pages. Columns keep their order and widths on screen;
    ''' when together they are wider than the page, widths and font shrink by the same factor.
    ''' </summary>
    Friend Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim area As Rectangle = e.MarginBounds
        Dim g As Graphics = e.Graphics
        Dim colonne As New List(Of DataGridViewColumn)
        Dim larghezza As Integer = 0
        For Each colonna As DataGridViewColumn In dataGridView.Columns
            If colonna.Visible Then
                colonne.Add(colonna)
                larghezza += colonna.Width
            End If
        Next
        colonne.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))
        Dim scala As Single = 1
        If larghezza > area.Width Then
            scala = area.Width / larghezza
        End If

        Dim formato As New StringFormat(StringFormatFlags.NoWrap)
        formato.LineAlignment = StringAlignment.Center
        formato.Trimming = StringTrimming.EllipsisCharacter
        Dim carattere As New Font(dataGridView.Font.FontFamily, Math.Max(dataGridView.Font.Size * scala, 4))
        Dim grassetto As New Font(carattere, FontStyle.Bold)
        Dim altezza As Single = carattere.GetHeight(g) + 4
        Dim y As Single = area.Top

        If rigaStampa = 0 And TextBox2.Text <> "" Then
            Dim titolo As New Font(dataGridView.Font.FontFamily, 12, FontStyle.Bold)
            Dim dimensione As SizeF = g.MeasureString(TextBox2.Text, titolo, area.Width)
            g.DrawString(TextBox2.Text, titolo, Brushes.Black, New RectangleF(area.Left, y, area.Width, dimensione.Height))
            y += dimensione.Height + 10
            titolo.Dispose()
        End If

        Dim x As Single = area.Left
        For Each colonna As DataGridViewColumn In colonne
            Dim cella As New RectangleF(x, y, colonna.Width * scala, altezza)
            g.FillRectangle(Brushes.LightGray, cella)
            g.DrawRectangle(Pens.Black, cella.X, cella.Y, cella.Width, cella.Height)
            g.DrawString(colonna.HeaderText, grassetto, Brushes.Black, cella, formato)
            x += cella.Width
        Next
        y += altezza

        e.HasMorePages = False
        Do While rigaStampa < dataGridView.Rows.Count
            If y + altezza > area.Bottom Then
                e.HasMorePages = True
                Exit Do
            End If
            Dim riga As DataGridViewRow = dataGridView.Rows(rigaStampa)
            x = area.Left
            For Each colonna As DataGridViewColumn In colonne
                Dim cella As New RectangleF(x, y, colonna.Width * scala, altezza)
                g.DrawRectangle(Pens.Black, cella.X, cella.Y, cella.Width, cella.Height)
                ' Form82 colours some cells' text; the others print black.
                Dim colore As Color = riga.Cells(colonna.Index).Style.ForeColor
                If colore.IsEmpty Then
                    colore = Color.Black
                End If
                Using pennello As New SolidBrush(colore)
                    g.DrawString(Convert.ToString(riga.Cells(colonna.Index).FormattedValue), carattere, pennello, cella, formato)
                End Using
                x += cella.Width
            Next
            y += altezza
            rigaStampa += 1
        Loop

        carattere.Dispose()
        grassetto.Dispose()
        formato.Dispose()
    End Sub

End Class
