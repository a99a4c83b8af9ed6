Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Opzionale5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents PasswordDiAperturaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AggiornaDaElencoInOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PeriodoPerTotaliAnnuiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ImpostaPercorsoCartellaGiorniPresenzeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AssenzePredefiniteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpostaIDAccountInOutPresenzeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArchiviaDatiMesiPassatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpostazioniInvioEmailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuoniPastoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpostazioniBuoniPastoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RiepilogoBuoniPastoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CreaCartelliniAutomaticamenteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaPercorsoDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrariDiLavoroVariabiliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommesseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrariAutomaticiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancellazioneDatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContrattiInScadenzaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportInOutScaricatoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GiustificativiCommesseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InserimentoCommesseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GestioneCommesseValneviaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatiSkebbyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EsportaCommesseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GestioneCommesseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MostraAssenzeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InvioDatiUtilityPresenzePIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoBackuoDBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage

End Class
