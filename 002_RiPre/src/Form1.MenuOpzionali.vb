' Runs the main form's optional menu items and a few buttons. It opens secondary forms and fills
' them from the selected grid row or from this form's combo boxes. Each optional menu picks a form
' or the EsportaZucchetti export from the Opzione and Tipo settings. A helper reads a minutes
' value from a dataset.
Imports System.Data
Imports System.IO.Ports
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports Interaction
Imports Syncfusion.XlsIO
Imports DGVEExcelExporting
Imports DGVEPdfExporting
Imports DGVEHtmlExporting
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the third column of the first row of the first table and converts it with CInt. A
    ''' missing table or row, or a value that is null or not numeric, returns 0. A text such as
    ''' "12.5" is rounded half-to-even to 12, so the Double result always holds a whole number.
    ''' </summary>
    Public Function FDisponibile(ByVal AssSet As DataSet) As Double
        Try
            Dim Minuti As Double
            Dim xx As String
            xx = AssSet.Tables(0).Rows(0).Item(2).ToString
            Minuti = CInt(xx)
            Return Minuti
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Only the first selected row is used. Without a selection nothing is opened.
        If DataGridView5.SelectedRows.Count = 0 Then
            MsgBox("Selezionare una riga")
        Else


            ' The form is shown before its fields are set. agg is called last, after every
            ' assignment, so it runs with this row's values.
            Form20.Show()
            ' Grid columns map as 0 to IDtot, 1 to CodiceAzienda, 2 to CodDip, 3 to CognomeNome, 4
            ' to Anno and 5 to Descrizione. A DBNull cell gives an empty string, but a cell whose
            ' Value is Nothing throws.
            Form20.IDtot = DataGridView5.SelectedRows(0).Cells(0).Value.ToString
            Form20.CodiceAzienda = DataGridView5.SelectedRows(0).Cells(1).Value.ToString
            Form20.CognomeNome = DataGridView5.SelectedRows(0).Cells(3).Value.ToString
            Form20.CodDip = DataGridView5.SelectedRows(0).Cells(2).Value.ToString
            Form20.Anno = DataGridView5.SelectedRows(0).Cells(4).Value.ToString
            Form20.Descrizione = DataGridView5.SelectedRows(0).Cells(5).Value.ToString

            ' Columns 6 to 8 hold the total, available and remaining amounts. With VediMinuti set
            ' they pass through convertiDaMinuti. Otherwise their raw cell text is copied
            ' unchanged.
            If VediMinuti Then
                Form20.Totale = convertiDaMinuti(DataGridView5.SelectedRows(0).Cells(6).Value.ToString)
                Form20.TotDisponibile = convertiDaMinuti(DataGridView5.SelectedRows(0).Cells(7).Value.ToString)
                Form20.TotResiduo = convertiDaMinuti(DataGridView5.SelectedRows(0).Cells(8).Value.ToString)
            Else
                Form20.Totale = DataGridView5.SelectedRows(0).Cells(6).Value.ToString
                Form20.TotDisponibile = DataGridView5.SelectedRows(0).Cells(7).Value.ToString
                Form20.TotResiduo = DataGridView5.SelectedRows(0).Cells(8).Value.ToString
            End If

            Form20.agg()

        End If
    End Sub

    Private Sub InserimentoAssenzaMultiplaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InserimentoAssenzaMultiplaToolStripMenuItem.Click
        Form21.Show()
    End Sub

    Private Sub ToolStripMenuItem1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click

    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' The link only delegates to Form19.ApriSito.
        Form19.ApriSito()
    End Sub

    Private Sub Opzionale2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opzionale2ToolStripMenuItem.Click
        ' The order of these checks decides precedence. Impianti, MelvoNix and TalsaRia are
        ' matched before Tipo, so they win over a Jalvizo type. Any value not listed falls
        ' through to Form55, the same as "capaci".
        If Opzione = "Impianti" Then
            Form24.Show()
        ElseIf Opzione = "MelvoNix" Or Opzione = "TalsaRia" Then
            EsportaZucchetti()
        ElseIf Tipo = "Jalvizo" Or Tipo = "JalvizoIS" Then
            Form34.Show()
        ElseIf Opzione = "capaci" Then
            Form55.Show()
        ElseIf Opzione = "telvatra" Then
            Form67.Show()
        ElseIf Opzione = "weltedor" Then
            EsportaZucchetti()
        ElseIf Opzione = "melsator" Or Opzione = "skill" Or Opzione = "zalrazo" Or Opzione = "dradavex" Then
            EsportaZucchetti()
        ElseIf Opzione = "Britenix" Or Opzione = "britenix" Then
            Form44.Show()
        Else
            Form55.Show()
        End If
    End Sub

    Private Sub Opzionale3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opzionale3ToolStripMenuItem.Click
        ' Here Tipo is tested first, so a Jalvizo type takes precedence over every Opzione value.
        If Tipo = "Jalvizo" Or Tipo = "JalvizoIS" Then
            Form37.Show()

        ElseIf Opzione = "capaci" Then
            Form56.Show()
        ElseIf Opzione = "telvatra" Then
            Form68.Show()
        ElseIf Opzione = "zenrelor" Then
            Form70.Show()
        ElseIf Opzione = "Britenix" Or Opzione = "britenix" Then
            EsportaZucchetti()
        ElseIf Opzione = "melsator" Or Opzione = "skill" Or Opzione = "gardario" Then
            EsportaZucchetti()
        Else
            Form25.Show()
        End If
    End Sub

    Private Sub Opzionale4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opzionale4ToolStripMenuItem.Click
        ' Only "capaci" is told apart here. Every other Opzione and any Tipo opens Form26.
        If Opzione = "capaci" Then
            Form57.Show()
        Else
            Form26.Show()
        End If
    End Sub

    Private Sub Opzionale5ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Opzionale5ToolStripMenuItem.Click
        ' Form27's combo boxes are copied from this form's ComboBox2 and ComboBox3 after it is
        ' shown. They take the current text, not a live binding.
        Form27.Show()
        Form27.ComboBox2.Text = ComboBox2.Text
        Form27.ComboBox3.Text = ComboBox3.Text
    End Sub
End Class
