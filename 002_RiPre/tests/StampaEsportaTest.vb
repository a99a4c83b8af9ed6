Imports System.Drawing
Imports System.Drawing.Printing
Imports EvvaTo.Windows.Forms.Permissions

''' <summary>
''' SampleForm, the print/export window the report windows fill, and the grid extension's menu
''' with its permissions in RiPre.
''' </summary>
Public Class StampaEsportaTest

    Private Shared Function Anteprima(ByVal titolo As String, ByVal righe As Integer) As RiPre.SampleForm
        RiPre.My.MyProject.Forms.SampleForm = Nothing
        Dim sf = RiPre.My.MyProject.Forms.SampleForm
        sf.Show()
        sf.TextBox2.Text = titolo
        sf.dataGridView.Columns.Add("Nome", "Nome")
        sf.dataGridView.Columns.Add("Ore", "Ore")
        For i = 0 To righe - 1
            sf.dataGridView.Rows.Add(1)
            sf.dataGridView.Rows(i).Cells(0).Value = "Riga " & i
            sf.dataGridView.Rows(i).Cells(1).Value = i
        Next
        Return sf
    End Function

    Private Shared Function VociMenu(ByVal griglia As DataGridView) As String()
        Dim menu = griglia.ContextMenuStrip
        menu.Show(griglia, New Point(5, 5))
        Application.DoEvents()
        Dim voci = menu.Items.Cast(Of ToolStripItem)().Select(Function(v) v.Text).ToArray()
        menu.Close()
        Return voci
    End Function

    ''' <summary>True when some pixel of the area is not white.</summary>
    Private Shared Function Disegnato(ByVal pagina As Bitmap, ByVal area As Rectangle) As Boolean
        For x = area.Left To area.Right - 1
            For y = area.Top To area.Bottom - 1
                If pagina.GetPixel(x, y).ToArgb() <> Color.White.ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' One page drawn on a 400 x 500 bitmap within margins of 20. At 72 dpi, as on the printer,
    ''' a point is a pixel and so is a unit of the text.
    ''' </summary>
    Private Shared Function Pagina(ByVal sf As RiPre.SampleForm, ByRef altra As Boolean) As Bitmap
        Dim foglio As New Bitmap(400, 500)
        foglio.SetResolution(72, 72)
        Using g = Graphics.FromImage(foglio)
            g.Clear(Color.White)
            Dim e As New PrintPageEventArgs(g, New Rectangle(20, 20, 360, 460), New Rectangle(0, 0, 400, 500), Nothing)
            sf.PrintDocument1_PrintPage(sf.PrintDocument1, e)
            altra = e.HasMorePages
        End Using
        Return foglio
    End Function

    ''' <summary>Width of what is drawn in the colour (or lighter shades of it).</summary>
    Private Shared Function Inchiostro(ByVal foglio As Bitmap, ByVal colore As Color) As Integer
        Dim xs = (From x In Enumerable.Range(0, foglio.Width) From y In Enumerable.Range(0, foglio.Height)
                  Let c = foglio.GetPixel(x, y) Where c.GetSaturation() > 0 And c.GetHue() = colore.GetHue() Select x).ToList()
        Return If(xs.Count = 0, 0, xs.Max() - xs.Min() + 1)
    End Function

    <Fact>
    Public Sub LaStampaMetteTitoloIntestazioniERigheSuPiuPagineEntroIMargini()
        Using amb As New Ambiente()
            Dim sf = Anteprima("Stampa totali", 60)
            ' Wider than the page: columns and font shrink to the margins.
            sf.dataGridView.Columns(0).Width = 300
            sf.dataGridView.Columns(1).Width = 300
            sf.PrintDocument1.PrintController = New PreviewPrintController()
            Dim pagine As New List(Of Bitmap)
            Dim altra As Boolean = True
            Do While altra And pagine.Count < 20
                pagine.Add(Pagina(sf, altra))
            Loop
            Assert.InRange(pagine.Count, 2, 10)
            ' The title opens the first page only; nothing is drawn outside the margins.
            Assert.True(Disegnato(pagine(0), New Rectangle(20, 20, 360, 10)))
            Assert.False(Disegnato(pagine(0), New Rectangle(382, 0, 18, 500)))
            Assert.False(Disegnato(pagine(0), New Rectangle(0, 482, 400, 18)))
            RiPre.My.MyProject.Forms.SampleForm = Nothing
        End Using
    End Sub

    ''' <summary>
    ''' Where the text ends (and starts), in pixels at 6 a point from the left edge of a cell given
    ''' in points: inside the lines around the cell, in the pixel rows after as many lines across it
    ''' as given.
    ''' </summary>
    Private Shared Function FineTesto(ByVal foglio As Bitmap, ByVal sinistra As Single, ByVal destra As Single, ByVal linee As Integer, Optional ByRef inizio As Integer = 0) As Integer
        Dim fine = 0, contate = 0, sullaLinea = False
        inizio = Integer.MaxValue
        Dim da = CInt((sinistra + 0.6) * 6), a = CInt((destra - 0.6) * 6)
        For y = 0 To foglio.Height - 1
            Dim inchiostro = Enumerable.Range(da, a - da).Where(Function(x) foglio.GetPixel(x, y).R < 128).ToList
            Dim linea = inchiostro.Count = a - da
            If linea And Not sullaLinea Then contate += 1
            sullaLinea = linea
            If Not linea And contate = linee And inchiostro.Count > 0 Then
                fine = Math.Max(fine, inchiostro.Max - CInt(sinistra * 6))
                inizio = Math.Min(inizio, inchiostro.Min - CInt(sinistra * 6))
            End If
        Next
        Return fine
    End Function

    ''' <summary>Where the text ends drawn whole on its own, a point in as in a cell, at 6 pixels a point.</summary>
    Private Shared Function FineIntero(ByVal testo As String, ByVal carattere As Font, ByVal sfondo As Color) As Integer
        Using solo As New Bitmap(600, 120)
            solo.SetResolution(72, 72)
            Using g = Graphics.FromImage(solo)
                g.ScaleTransform(6, 6)
                g.Clear(sfondo)
                g.DrawString(testo, carattere, Brushes.Black, 1, 2)
            End Using
            Return FineTesto(solo, 0, 100, 0)
        End Using
    End Function

    <Fact>
    Public Sub SullaCartaOgniValoreSiStampaIntero()
        Using amb As New Ambiente()
            Dim sf = Anteprima("", 2)
            sf.dataGridView.Columns.Add("Anno", "Anno")
            sf.dataGridView.Rows(0).SetValues("Sede Nord", "150,5", "2026")
            ' Columns as wide as the grid makes them, as the reports do; a colour for each value.
            sf.dataGridView.AutoResizeColumns()
            Dim colori = {Color.Red, Color.Blue, Color.Lime}
            For i = 0 To 2
                sf.dataGridView.Rows(0).Cells(i).Style.ForeColor = colori(i)
            Next
            sf.PrintDocument1.PrintController = New StandardPrintController()
            Dim foglio = Pagina(sf, False)
            ' Bitmaps are disposed here: left to the finalizer at exit, libgdiplus can crash the runner.
            For i = 0 To 2
                ' As wide as the value drawn whole on its own, in the grid's font.
                Using solo As New Bitmap(200, 50)
                    Using g = Graphics.FromImage(solo)
                        g.Clear(Color.White)
                        Using pennello As New SolidBrush(colori(i))
                            g.DrawString(sf.dataGridView.Rows(0).Cells(i).Value, sf.dataGridView.Font, pennello, 0, 0)
                        End Using
                    End Using
                    Assert.InRange(Inchiostro(foglio, colori(i)), Inchiostro(solo, colori(i)) - 1, 200)
                End Using
            Next
            foglio.Dispose()

            ' A grid as wide as the Presenze tab's on A4 portrait: columns and font shrink by one factor
            ' to the page, and each header (bold, on grey) and value ends where it ends drawn whole and
            ' starts clear of the cell's left line (half a point wide inside the cell).
            sf = Anteprima("", 0)
            sf.dataGridView.Columns.Clear()
            Dim intestazioni = {"ID", "CodDip", "CognomeNome", "Anno", "Mese", "RigaOre"}.Concat(Enumerable.Range(1, 31).Select(Function(g) g.ToString)).Concat({"Tot", "Azienda", "Qualifica", "PosInail"}).ToArray
            Dim valori = {"1", "1", "Bianchi Annamaria", "2026", "12", "ordinarie"}.Concat(Enumerable.Repeat("8", 31)).Concat({"248", "01234567890", "Impiegato", "Sede"}).ToArray
            For Each intestazione In intestazioni
                sf.dataGridView.Columns.Add(intestazione, intestazione)
            Next
            sf.dataGridView.Rows.Add(valori)
            sf.dataGridView.AutoResizeColumns()
            Dim scala = 627 * 0.72F / sf.dataGridView.Columns.Cast(Of DataGridViewColumn).Sum(Function(c) c.Width)
            Using largo As New Bitmap(3600, 600)
                ' A point is a pixel at 72 dpi, as in Pagina, then magnified 6 times: Mono scales text
                ' with the transform, not with the resolution.
                largo.SetResolution(72, 72)
                Using g = Graphics.FromImage(largo)
                    g.ScaleTransform(6, 6)
                    g.Clear(Color.White)
                    sf.PrintDocument1_PrintPage(sf.PrintDocument1, New PrintPageEventArgs(g, New Rectangle(100, 100, 627, 969), New Rectangle(0, 0, 827, 1169), Nothing))
                End Using
                Using carattere As New Font(sf.dataGridView.Font.FontFamily, sf.dataGridView.Font.Size * scala), grassetto As New Font(carattere, FontStyle.Bold)
                    Dim x = 100 * 0.72F
                    For i = 0 To intestazioni.Length - 1
                        Dim destra = x + sf.dataGridView.Columns(i).Width * scala
                        Dim intera = FineIntero(intestazioni(i), grassetto, Color.LightGray), inizio = 0
                        Assert.InRange(FineTesto(largo, x, destra, 1, inizio), intera - 2, intera + 2)
                        Assert.InRange(inizio, 5, intera)
                        intera = FineIntero(valori(i), carattere, Color.White)
                        Assert.InRange(FineTesto(largo, x, destra, 2, inizio), intera - 2, intera + 2)
                        Assert.InRange(inizio, 5, intera)
                        x = destra
                    Next
                End Using
            End Using
            RiPre.My.MyProject.Forms.SampleForm = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub LaTabellaDiSampleFormSiEsportaInHtmlDalSuoMenu()
        Using amb As New Ambiente()
            Dim sf = Anteprima("Eccedenze", 3)
            Application.DoEvents()
            Assert.Equal({"Esporta in HTML", "Permessi..."}, VociMenu(sf.dataGridView))
            Dim html = sf.DataGridViewExtensionComponent1.AllowedExports(sf.dataGridView).Single()
            Dim uscita = Path.Combine(amb.Cartella, "html", "tabella.html")
            sf.DataGridViewExtensionComponent1.Export(sf.dataGridView, html, uscita)
            Dim testo = File.ReadAllText(uscita)
            Assert.Contains("<th>Nome</th><th>Ore</th>", testo)
            Assert.Contains("<td>Riga 2</td><td>2</td>", testo)
            RiPre.My.MyProject.Forms.SampleForm = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub PermessiDelMenuDiUnaTabellaDiForm1TolgonoLEsportazione()
        Using amb As New Ambiente()
            Dim f1 = RiPre.My.MyProject.Forms.Form1
            f1.Show()
            Application.DoEvents()
            Dim griglia = f1.DataGridView1
            Try
                Assert.Equal({"Esporta in HTML", "Permessi..."}, VociMenu(griglia))
                ' PermissionsDialog is modal: the timer unticks "Esportazione" and presses OK.
                Dim risposta As New Timer With {.Interval = 100}
                AddHandler risposta.Tick,
                    Sub()
                        For Each dialogo In Application.OpenForms.OfType(Of RiPre.PermissionsDialog)().ToList()
                            risposta.Stop()
                            CType(dialogo.Controls.Find("cbExport", True)(0), CheckBox).Checked = False
                            CType(dialogo.Controls.Find("btnOk", True)(0), Button).PerformClick()
                        Next
                    End Sub
                risposta.Start()
                Dim menu = griglia.ContextMenuStrip
                menu.Show(griglia, New Point(5, 5))
                Application.DoEvents()
                menu.Items.Cast(Of ToolStripItem)().Single(Function(v) v.Text = "Permessi...").PerformClick()
                risposta.Dispose()

                Assert.False(DGVEPermissions.GridViewPermissions("DataGridView1")(GridViewProperty.Export))
                Assert.Equal({"Permessi..."}, VociMenu(griglia))
                Assert.Equal({"Esporta in HTML", "Permessi..."}, VociMenu(f1.DataGridView2))
            Finally
                DGVEPermissions.GridViewPermissions("DataGridView1")(GridViewProperty.Export) = True
            End Try
        End Using
    End Sub

End Class
