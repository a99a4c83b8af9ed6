Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' "Importa dati da file", also clicked at start when AggAp is set and by Timer1: the clock
    ''' report import. Under Jalvizo the month comes from the day files that Form23 brings in.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Tipo = "Jalvizo" Or Tipo = "JalvizoIS" Then
            AggiornamentoDiverso()
        Else
            Button8_Click2(sender, e)
        End If
    End Sub

    Private Sub AutoBackuoDBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoBackuoDBToolStripMenuItem.Click
        Form84.Show()
    End Sub

    Private Sub BancaoreMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BancaoreMenu.Click
        Form92.Show()
    End Sub

    ''' <summary>
    ''' "Report InOut scaricato": imports the report that the InOut download (AggiornaElencoInOut)
    ''' wrote in StartupPath\Report.csv, offered in the file dialog.
    ''' </summary>
    Private Sub ReportInOutScaricatoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportInOutScaricatoToolStripMenuItem.Click
        OFD.FileName = Application.StartupPath & "\Report.csv"
        Button8_Click2(sender, e)
    End Sub

    ' "Stampa": the Presenze grid in the print window, as Form78 and Form92 hand theirs.
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        SampleForm.TextBox2.Text = "Registro Presenze " & ComboBox3.Text & "/" & ComboBox2.Text
        SampleForm.Show()
        SampleForm.dataGridView.DataSource = DataGridView1.DataSource
        SampleForm.dataGridView.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
        SampleForm.Focus()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        SampleForm.TextBox2.Text = "Riepiloghi " & ComboBox3.Text & "/" & ComboBox2.Text
        SampleForm.Show()
        SampleForm.dataGridView.DataSource = DataGridView3.DataSource
        SampleForm.dataGridView.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
        SampleForm.Focus()
    End Sub

    ' "Esporta commesse": the month's Commesse rows (Form50) of the company chosen, handed as Button5 hands its grid.
    Private Sub EsportaCommesseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsportaCommesseToolStripMenuItem.Click
        SampleForm.TextBox2.Text = "Commesse " & ComboBox3.Text & "/" & ComboBox2.Text
        SampleForm.Show()
        SampleForm.dataGridView.DataSource = SelezionaParametri("SELECT ID, CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, inizio, fine, TotaleOre FROM [Commesse] " _
            & "WHERE Anno = @anno AND Mese = @mese AND CodDip IN (SELECT ID FROM [Dipendenti] WHERE Azienda = @azienda) ORDER BY CognomeNome, Giorno, inizio", _
            "@anno", ComboBox2.Text, "@mese", ComboBox3.Text, "@azienda", pivaSel).Tables(0)
        SampleForm.dataGridView.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
        SampleForm.Focus()
    End Sub

    ' "Riepilogo assenze" (welleromessina): the July-June absence summary.
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        Form74.Show()
    End Sub

    Private Sub ContrattiInScadenzaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContrattiInScadenzaToolStripMenuItem.Click
        mostrascadenzedelmese()
    End Sub

    ''' <summary>
    ''' Assenze > Mostra assenze: the July-June absence summary, whose two years Form74 asks for
    ''' before Form75 shows it.
    ''' </summary>
    Private Sub MostraAssenzeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MostraAssenzeToolStripMenuItem.Click
        Form74.Show()
    End Sub

    ' The caption Britenix gives Opzionale3 for the same export.
    Private Sub EsportazionePersonalizzataMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsportazionePersonalizzataMenuItem.Click
        EsportaZucchetti()
    End Sub

    ' As Esportazione Centro Paghe does, the export window gets the name of the export.
    Private Sub EsportazioneINAZToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsportazioneINAZToolStripMenuItem.Click
        Form28.TextBox1.Text = "INAZ"
        Form28.Show()
    End Sub

    Private Sub EsportazioneBPOINTToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsportazioneBPOINTToolStripMenuItem.Click
        Form28.TextBox1.Text = "BPOINT"
        Form28.Show()
    End Sub

    Private Sub EsportazioneRanocchiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsportazioneRanocchiToolStripMenuItem.Click
        Form28.TextBox1.Text = "Ranocchi"
        Form28.Show()
    End Sub

    Private Sub InformazioniSoftwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InformazioniSoftwareToolStripMenuItem.Click
        Form19.Show()
    End Sub

    ' The valnevia job orders (Commesseorari), listed and edited in Form64.
    Private Sub GestioneCommesseValneviaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GestioneCommesseValneviaToolStripMenuItem.Click
        Form64.Show()
    End Sub

End Class
