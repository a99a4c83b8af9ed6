Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewExtensionComponent1 As EvvaTo.Windows.DataGridViewExtension.DataGridViewExtensionComponent
    Friend WithEvents Folder1 As FolderBrowserDialog
    Friend WithEvents ConfigurazioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AziendeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QualificheToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PosizioniInailToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrariDiLavoroToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpostazioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DipendentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InserimentoModificaDatiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreaFileElencocsvToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FestivitàToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GiorniFestiviToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComportamentoInBaseAllaQualificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StraordinariToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AssenzeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabellaAssenzeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InserimentoAssenzaSingolaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CartelliniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InformazioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents InserimentoAssenzaMultiplaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OFD1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Opzionale1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Opzionale2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Opzionale3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Opzionale4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
