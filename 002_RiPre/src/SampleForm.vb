Imports System.Drawing.Printing

Public Class SampleForm

    Public orrizontale As Boolean = False

    ''' <summary>
    ''' The next grid row to print. BeginPrint sets it back to the first row for every print or
    ''' preview.
    ''' </summary>
    Private rigaStampa As Integer

    ''' <summary>
    ''' Prints the grid at once on the default printer, with no preview; a failure, such as no
    ''' printer set up, is shown.
    ''' </summary>
    Public Sub stampiamo()
        PrintDocument1.DefaultPageSettings.Landscape = orrizontale
        Try
            PrintDocument1.Print()
        Catch ex As Exception
            MsgBox("Stampa non riuscita:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' "Stampa": the preview first, then the print when the user confirms it (Mono's preview
    ''' window has no working print button).
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        PrintDocument1.DefaultPageSettings.Landscape = orrizontale
        ' Mono's preview leaves its own controller on the document; the printer's goes back.
        Dim stampante As PrintController = PrintDocument1.PrintController
        PrintPreviewDialog1.ShowDialog()
        PrintDocument1.PrintController = stampante
        If MsgBox("Stampare la tabella?", vbYesNo) = MsgBoxResult.Yes Then
            stampiamo()
        End If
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
        Dim g As Graphics = e.Graphics
        ' Page bounds come in hundredths of an inch. Mono's printer Graphics places and sizes
        ' text in points whatever the page unit, a point for each pixel it has on screen: on
        ' paper everything is drawn in points (0.72 per hundredth of an inch) and a column keeps
        ' a point for each pixel of its screen width, so its values fit as on screen; the
        ' preview keeps the default unit, in which text and lines already agree.
        Dim k As Single = 1
        If Not PrintDocument1.PrintController.IsPreview Then
            g.PageUnit = GraphicsUnit.Point
            k = 0.72F
        End If
        Dim area As New RectangleF(e.MarginBounds.X * k, e.MarginBounds.Y * k, e.MarginBounds.Width * k, e.MarginBounds.Height * k)
        Dim colonne As New List(Of DataGridViewColumn)
        Dim larghezza As Single = 0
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

        Dim carattere As New Font(dataGridView.Font.FontFamily, dataGridView.Font.Size * scala)
        Dim grassetto As New Font(carattere, FontStyle.Bold)
        Dim altezza As Single = carattere.GetHeight(g) + 4
        Dim y As Single = area.Top

        If rigaStampa = 0 And TextBox2.Text <> "" Then
            Dim titolo As New Font(dataGridView.Font.FontFamily, 12, FontStyle.Bold)
            g.DrawString(TextBox2.Text, titolo, Brushes.Black, area.Left, y)
            y += g.MeasureString(TextBox2.Text, titolo).Height + 10
            titolo.Dispose()
        End If

        Dim x As Single = area.Left
        For Each colonna As DataGridViewColumn In colonne
            Dim cella As New RectangleF(x, y, colonna.Width * scala, altezza)
            g.FillRectangle(Brushes.LightGray, cella)
            g.DrawRectangle(Pens.Black, cella.X, cella.Y, cella.Width, cella.Height)
            scriviCella(g, colonna.HeaderText, grassetto, Brushes.Black, cella)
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
                    scriviCella(g, Convert.ToString(riga.Cells(colonna.Index).FormattedValue), carattere, pennello, cella)
                End Using
                x += cella.Width
            Next
            y += altezza
            rigaStampa += 1
        Loop

        carattere.Dispose()
        grassetto.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the text in the cell, cut to the cell's width, 2 below its top line and 1 inside its
    ''' left one, or as far inside as the width the text leaves allows. It is drawn from a point,
    ''' not in a layout rectangle: on Mono's printer Graphics a layout rectangle clips in the wrong
    ''' units and the text is lost.
    ''' </summary>
    Private Sub scriviCella(ByVal g As Graphics, ByVal testo As String, ByVal carattere As Font, ByVal pennello As Brush, ByVal cella As RectangleF)
        Dim larghezza As Single = g.MeasureString(testo, carattere).Width
        Do While testo <> "" AndAlso larghezza > cella.Width
            testo = testo.Substring(0, testo.Length - 1)
            larghezza = g.MeasureString(testo, carattere).Width
        Loop
        g.DrawString(testo, carattere, pennello, cella.X + Math.Min(1, cella.Width - larghezza), cella.Y + 2)
    End Sub

End Class
