Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ConfigurazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AziendeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QualificheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LivelliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PosizioniInailToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrariDiLavoroToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrariDiLavoroVariabiliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrariAutomaticiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PeriodoPerTotaliAnnuiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpostazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpostazioniInvioEmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatiSkebbyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpostaPercorsoCartellaGiorniPresenzeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpostaIDAccountInOutPresenzeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaPercorsoDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasswordDiAperturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoBackuoDBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchiviaDatiMesiPassatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RipristinaMeseArchiviatoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancellazioneDatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaIDatiDaVecchioDBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SediCalnorixOpzioneTimbraturaMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestioneOPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DipendentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InserimentoModificaDatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreaFileElencocsvToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiornaDaElencoInOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScaricaElencoDaPresenzePIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CaricaElencoNominativiSuPresenzePIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvioDatiUtilityPresenzePIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContrattiInScadenzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FestivitàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GiorniFestiviToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComportamentoInBaseAllaQualificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StraordinariToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssenzeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabellaAssenzeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssenzePredefiniteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InserimentoAssenzaSingolaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InserimentoAssenzaMultiplaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaAssenzeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MostraAssenzeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CartelliniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuoniPastoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpostazioniBuoniPastoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiepilogoBuoniPastoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestioneCommesseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommesseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InserimentoCommesseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GiustificativiCommesseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestioneCommesseValneviaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportaCommesseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportazionePersonalizzataMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportazioneTRIPPADToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportazioneTeamSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportazioneINAZToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportazioneBPOINTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportazioneRanocchiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportazioneCentroPagheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreaCartelliniAutomaticamenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualizzaEccedenzeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportInOutScaricatoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BancaoreMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Opzionale1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Opzionale2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Opzionale3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Opzionale4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Opzionale5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformazioniSoftwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuidaAlFunzionamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.PB1 = New System.Windows.Forms.ProgressBar()
        Me.DataGridView5 = New System.Windows.Forms.DataGridView()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.DataGridView6 = New System.Windows.Forms.DataGridView()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.DataGridView7 = New System.Windows.Forms.DataGridView()
        Me.DataGridView11 = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.MaskedTextBox1 = New System.Windows.Forms.MaskedTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.MaskedTextBox2 = New System.Windows.Forms.MaskedTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.MaskedTextBox3 = New System.Windows.Forms.MaskedTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.MaskedTextBox4 = New System.Windows.Forms.MaskedTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.MaskedTextBox5 = New System.Windows.Forms.MaskedTextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.MaskedTextBox6 = New System.Windows.Forms.MaskedTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.DataGridView9 = New System.Windows.Forms.DataGridView()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.DataGridView8 = New System.Windows.Forms.DataGridView()
        Me.DataGridView10 = New System.Windows.Forms.DataGridView()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.DataGridView12 = New System.Windows.Forms.DataGridView()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.DataGridView13 = New System.Windows.Forms.DataGridView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.DataGridViewExtensionComponent1 = New EvvaTo.Windows.DataGridViewExtension.DataGridViewExtensionComponent(Me.components)
        Me.OFD = New System.Windows.Forms.OpenFileDialog()
        Me.OFD1 = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Folder1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        CType(Me.DataGridView12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage11.SuspendLayout()
        CType(Me.DataGridView13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurazioneToolStripMenuItem, Me.DipendentiToolStripMenuItem, Me.FestivitàToolStripMenuItem, Me.StraordinariToolStripMenuItem, Me.AssenzeToolStripMenuItem, Me.CartelliniToolStripMenuItem, Me.RToolStripMenuItem, Me.BuoniPastoToolStripMenuItem, Me.GestioneCommesseToolStripMenuItem, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.BancaoreMenu, Me.Opzionale1ToolStripMenuItem, Me.Opzionale2ToolStripMenuItem, Me.Opzionale3ToolStripMenuItem, Me.Opzionale4ToolStripMenuItem, Me.Opzionale5ToolStripMenuItem, Me.InformazioniToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1250, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ConfigurazioneToolStripMenuItem
        '
        Me.ConfigurazioneToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AziendeToolStripMenuItem, Me.QualificheToolStripMenuItem, Me.LivelliToolStripMenuItem, Me.PosizioniInailToolStripMenuItem1, Me.OrariDiLavoroToolStripMenuItem1, Me.OrariDiLavoroVariabiliToolStripMenuItem, Me.OrariAutomaticiToolStripMenuItem, Me.PeriodoPerTotaliAnnuiToolStripMenuItem, Me.ImpostazioniToolStripMenuItem, Me.ImpostazioniInvioEmailToolStripMenuItem, Me.DatiSkebbyToolStripMenuItem, Me.ImpostaPercorsoCartellaGiorniPresenzeToolStripMenuItem, Me.ImpostaIDAccountInOutPresenzeToolStripMenuItem, Me.ModificaPercorsoDatabaseToolStripMenuItem, Me.PasswordDiAperturaToolStripMenuItem, Me.BackupToolStripMenuItem, Me.AutoBackuoDBToolStripMenuItem, Me.ArchiviaDatiMesiPassatiToolStripMenuItem, Me.RipristinaMeseArchiviatoToolStripMenuItem, Me.CancellazioneDatiToolStripMenuItem, Me.ImportaIDatiDaVecchioDBToolStripMenuItem, Me.SediCalnorixOpzioneTimbraturaMenuItem, Me.GestioneOPToolStripMenuItem})
        Me.ConfigurazioneToolStripMenuItem.Name = "ConfigurazioneToolStripMenuItem"
        Me.ConfigurazioneToolStripMenuItem.Size = New System.Drawing.Size(102, 20)
        Me.ConfigurazioneToolStripMenuItem.Text = "Configurazione"
        '
        'AziendeToolStripMenuItem
        '
        Me.AziendeToolStripMenuItem.Name = "AziendeToolStripMenuItem"
        Me.AziendeToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.AziendeToolStripMenuItem.Text = "Aziende"
        '
        'QualificheToolStripMenuItem
        '
        Me.QualificheToolStripMenuItem.Name = "QualificheToolStripMenuItem"
        Me.QualificheToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.QualificheToolStripMenuItem.Text = "Qualifiche"
        '
        'LivelliToolStripMenuItem
        '
        Me.LivelliToolStripMenuItem.Name = "LivelliToolStripMenuItem"
        Me.LivelliToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.LivelliToolStripMenuItem.Text = "Livelli"
        '
        'PosizioniInailToolStripMenuItem1
        '
        Me.PosizioniInailToolStripMenuItem1.Name = "PosizioniInailToolStripMenuItem1"
        Me.PosizioniInailToolStripMenuItem1.Size = New System.Drawing.Size(300, 22)
        Me.PosizioniInailToolStripMenuItem1.Text = "Posizioni Inail"
        '
        'OrariDiLavoroToolStripMenuItem1
        '
        Me.OrariDiLavoroToolStripMenuItem1.Name = "OrariDiLavoroToolStripMenuItem1"
        Me.OrariDiLavoroToolStripMenuItem1.Size = New System.Drawing.Size(300, 22)
        Me.OrariDiLavoroToolStripMenuItem1.Text = "Orari di lavoro"
        '
        'OrariDiLavoroVariabiliToolStripMenuItem
        '
        Me.OrariDiLavoroVariabiliToolStripMenuItem.Name = "OrariDiLavoroVariabiliToolStripMenuItem"
        Me.OrariDiLavoroVariabiliToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.OrariDiLavoroVariabiliToolStripMenuItem.Text = "Orari di lavoro variabili"
        '
        'OrariAutomaticiToolStripMenuItem
        '
        Me.OrariAutomaticiToolStripMenuItem.Name = "OrariAutomaticiToolStripMenuItem"
        Me.OrariAutomaticiToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.OrariAutomaticiToolStripMenuItem.Text = "Orari automatici"
        '
        'PeriodoPerTotaliAnnuiToolStripMenuItem
        '
        Me.PeriodoPerTotaliAnnuiToolStripMenuItem.Name = "PeriodoPerTotaliAnnuiToolStripMenuItem"
        Me.PeriodoPerTotaliAnnuiToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.PeriodoPerTotaliAnnuiToolStripMenuItem.Text = "Periodo per totali annui"
        '
        'ImpostazioniToolStripMenuItem
        '
        Me.ImpostazioniToolStripMenuItem.Name = "ImpostazioniToolStripMenuItem"
        Me.ImpostazioniToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ImpostazioniToolStripMenuItem.Text = "Impostazioni"
        '
        'ImpostazioniInvioEmailToolStripMenuItem
        '
        Me.ImpostazioniInvioEmailToolStripMenuItem.Name = "ImpostazioniInvioEmailToolStripMenuItem"
        Me.ImpostazioniInvioEmailToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ImpostazioniInvioEmailToolStripMenuItem.Text = "Impostazioni invio email"
        '
        'DatiSkebbyToolStripMenuItem
        '
        Me.DatiSkebbyToolStripMenuItem.Name = "DatiSkebbyToolStripMenuItem"
        Me.DatiSkebbyToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.DatiSkebbyToolStripMenuItem.Text = "Dati Skebby (SMS)"
        '
        'ImpostaPercorsoCartellaGiorniPresenzeToolStripMenuItem
        '
        Me.ImpostaPercorsoCartellaGiorniPresenzeToolStripMenuItem.Name = "ImpostaPercorsoCartellaGiorniPresenzeToolStripMenuItem"
        Me.ImpostaPercorsoCartellaGiorniPresenzeToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ImpostaPercorsoCartellaGiorniPresenzeToolStripMenuItem.Text = "Imposta percorso cartella GiorniPresenze"
        '
        'ImpostaIDAccountInOutPresenzeToolStripMenuItem
        '
        Me.ImpostaIDAccountInOutPresenzeToolStripMenuItem.Name = "ImpostaIDAccountInOutPresenzeToolStripMenuItem"
        Me.ImpostaIDAccountInOutPresenzeToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ImpostaIDAccountInOutPresenzeToolStripMenuItem.Text = "Imposta ID account InOut Presenze"
        '
        'ModificaPercorsoDatabaseToolStripMenuItem
        '
        Me.ModificaPercorsoDatabaseToolStripMenuItem.Name = "ModificaPercorsoDatabaseToolStripMenuItem"
        Me.ModificaPercorsoDatabaseToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ModificaPercorsoDatabaseToolStripMenuItem.Text = "Modifica percorso database"
        '
        'PasswordDiAperturaToolStripMenuItem
        '
        Me.PasswordDiAperturaToolStripMenuItem.Name = "PasswordDiAperturaToolStripMenuItem"
        Me.PasswordDiAperturaToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.PasswordDiAperturaToolStripMenuItem.Text = "Password di apertura"
        '
        'BackupToolStripMenuItem
        '
        Me.BackupToolStripMenuItem.Name = "BackupToolStripMenuItem"
        Me.BackupToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.BackupToolStripMenuItem.Text = "Backup"
        '
        'AutoBackuoDBToolStripMenuItem
        '
        Me.AutoBackuoDBToolStripMenuItem.Name = "AutoBackuoDBToolStripMenuItem"
        Me.AutoBackuoDBToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.AutoBackuoDBToolStripMenuItem.Text = "Backup automatico database"
        '
        'ArchiviaDatiMesiPassatiToolStripMenuItem
        '
        Me.ArchiviaDatiMesiPassatiToolStripMenuItem.Name = "ArchiviaDatiMesiPassatiToolStripMenuItem"
        Me.ArchiviaDatiMesiPassatiToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ArchiviaDatiMesiPassatiToolStripMenuItem.Text = "Archivia dati mesi passati"
        '
        'RipristinaMeseArchiviatoToolStripMenuItem
        '
        Me.RipristinaMeseArchiviatoToolStripMenuItem.Name = "RipristinaMeseArchiviatoToolStripMenuItem"
        Me.RipristinaMeseArchiviatoToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.RipristinaMeseArchiviatoToolStripMenuItem.Text = "Ripristina mese archiviato"
        '
        'CancellazioneDatiToolStripMenuItem
        '
        Me.CancellazioneDatiToolStripMenuItem.Name = "CancellazioneDatiToolStripMenuItem"
        Me.CancellazioneDatiToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.CancellazioneDatiToolStripMenuItem.Text = "Cancellazione dati"
        '
        'ImportaIDatiDaVecchioDBToolStripMenuItem
        '
        Me.ImportaIDatiDaVecchioDBToolStripMenuItem.Name = "ImportaIDatiDaVecchioDBToolStripMenuItem"
        Me.ImportaIDatiDaVecchioDBToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ImportaIDatiDaVecchioDBToolStripMenuItem.Text = "Importa i dati da vecchio DB"
        Me.ImportaIDatiDaVecchioDBToolStripMenuItem.Visible = False
        '
        'SediCalnorixOpzioneTimbraturaMenuItem
        '
        Me.SediCalnorixOpzioneTimbraturaMenuItem.Name = "SediCalnorixOpzioneTimbraturaMenuItem"
        Me.SediCalnorixOpzioneTimbraturaMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.SediCalnorixOpzioneTimbraturaMenuItem.Text = "Sedi con timbratura personalizzata"
        Me.SediCalnorixOpzioneTimbraturaMenuItem.Visible = False
        '
        'GestioneOPToolStripMenuItem
        '
        Me.GestioneOPToolStripMenuItem.Name = "GestioneOPToolStripMenuItem"
        Me.GestioneOPToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.GestioneOPToolStripMenuItem.Text = "Gestione opzioni"
        Me.GestioneOPToolStripMenuItem.Visible = False
        '
        'DipendentiToolStripMenuItem
        '
        Me.DipendentiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InserimentoModificaDatiToolStripMenuItem, Me.CreaFileElencocsvToolStripMenuItem, Me.AggiornaDaElencoInOutToolStripMenuItem, Me.ScaricaElencoDaPresenzePIToolStripMenuItem, Me.CaricaElencoNominativiSuPresenzePIToolStripMenuItem, Me.InvioDatiUtilityPresenzePIToolStripMenuItem, Me.ContrattiInScadenzaToolStripMenuItem})
        Me.DipendentiToolStripMenuItem.Name = "DipendentiToolStripMenuItem"
        Me.DipendentiToolStripMenuItem.Size = New System.Drawing.Size(78, 20)
        Me.DipendentiToolStripMenuItem.Text = "Dipendenti"
        '
        'InserimentoModificaDatiToolStripMenuItem
        '
        Me.InserimentoModificaDatiToolStripMenuItem.Name = "InserimentoModificaDatiToolStripMenuItem"
        Me.InserimentoModificaDatiToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.InserimentoModificaDatiToolStripMenuItem.Text = "Inserimento/modifica dati"
        '
        'CreaFileElencocsvToolStripMenuItem
        '
        Me.CreaFileElencocsvToolStripMenuItem.Name = "CreaFileElencocsvToolStripMenuItem"
        Me.CreaFileElencocsvToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.CreaFileElencocsvToolStripMenuItem.Text = "Crea file Elenco.csv"
        '
        'AggiornaDaElencoInOutToolStripMenuItem
        '
        Me.AggiornaDaElencoInOutToolStripMenuItem.Name = "AggiornaDaElencoInOutToolStripMenuItem"
        Me.AggiornaDaElencoInOutToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.AggiornaDaElencoInOutToolStripMenuItem.Text = "Aggiorna da elenco InOut"
        '
        'ScaricaElencoDaPresenzePIToolStripMenuItem
        '
        Me.ScaricaElencoDaPresenzePIToolStripMenuItem.Name = "ScaricaElencoDaPresenzePIToolStripMenuItem"
        Me.ScaricaElencoDaPresenzePIToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ScaricaElencoDaPresenzePIToolStripMenuItem.Text = "Scarica elenco da Presenze PI"
        Me.ScaricaElencoDaPresenzePIToolStripMenuItem.Visible = False
        '
        'CaricaElencoNominativiSuPresenzePIToolStripMenuItem
        '
        Me.CaricaElencoNominativiSuPresenzePIToolStripMenuItem.Name = "CaricaElencoNominativiSuPresenzePIToolStripMenuItem"
        Me.CaricaElencoNominativiSuPresenzePIToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.CaricaElencoNominativiSuPresenzePIToolStripMenuItem.Text = "Carica elenco nominativi su Presenze PI"
        '
        'InvioDatiUtilityPresenzePIToolStripMenuItem
        '
        Me.InvioDatiUtilityPresenzePIToolStripMenuItem.Name = "InvioDatiUtilityPresenzePIToolStripMenuItem"
        Me.InvioDatiUtilityPresenzePIToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.InvioDatiUtilityPresenzePIToolStripMenuItem.Text = "Invio dati utility Presenze PI"
        '
        'ContrattiInScadenzaToolStripMenuItem
        '
        Me.ContrattiInScadenzaToolStripMenuItem.Name = "ContrattiInScadenzaToolStripMenuItem"
        Me.ContrattiInScadenzaToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ContrattiInScadenzaToolStripMenuItem.Text = "Contratti in scadenza"
        '
        'FestivitàToolStripMenuItem
        '
        Me.FestivitàToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GiorniFestiviToolStripMenuItem, Me.ComportamentoInBaseAllaQualificaToolStripMenuItem})
        Me.FestivitàToolStripMenuItem.Name = "FestivitàToolStripMenuItem"
        Me.FestivitàToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.FestivitàToolStripMenuItem.Text = "Festività"
        '
        'GiorniFestiviToolStripMenuItem
        '
        Me.GiorniFestiviToolStripMenuItem.Name = "GiorniFestiviToolStripMenuItem"
        Me.GiorniFestiviToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.GiorniFestiviToolStripMenuItem.Text = "Giorni festivi"
        '
        'ComportamentoInBaseAllaQualificaToolStripMenuItem
        '
        Me.ComportamentoInBaseAllaQualificaToolStripMenuItem.Name = "ComportamentoInBaseAllaQualificaToolStripMenuItem"
        Me.ComportamentoInBaseAllaQualificaToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ComportamentoInBaseAllaQualificaToolStripMenuItem.Text = "Comportamento in base alla qualifica"
        '
        'StraordinariToolStripMenuItem
        '
        Me.StraordinariToolStripMenuItem.Name = "StraordinariToolStripMenuItem"
        Me.StraordinariToolStripMenuItem.Size = New System.Drawing.Size(90, 20)
        Me.StraordinariToolStripMenuItem.Text = "Straordinari"
        '
        'AssenzeToolStripMenuItem
        '
        Me.AssenzeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TabellaAssenzeToolStripMenuItem, Me.AssenzePredefiniteToolStripMenuItem, Me.InserimentoAssenzaSingolaToolStripMenuItem, Me.InserimentoAssenzaMultiplaToolStripMenuItem, Me.ImportaAssenzeToolStripMenuItem, Me.MostraAssenzeToolStripMenuItem})
        Me.AssenzeToolStripMenuItem.Name = "AssenzeToolStripMenuItem"
        Me.AssenzeToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.AssenzeToolStripMenuItem.Text = "Assenze"
        '
        'TabellaAssenzeToolStripMenuItem
        '
        Me.TabellaAssenzeToolStripMenuItem.Name = "TabellaAssenzeToolStripMenuItem"
        Me.TabellaAssenzeToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.TabellaAssenzeToolStripMenuItem.Text = "Tabella assenze"
        '
        'AssenzePredefiniteToolStripMenuItem
        '
        Me.AssenzePredefiniteToolStripMenuItem.Name = "AssenzePredefiniteToolStripMenuItem"
        Me.AssenzePredefiniteToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.AssenzePredefiniteToolStripMenuItem.Text = "Assenze predefinite"
        '
        'InserimentoAssenzaSingolaToolStripMenuItem
        '
        Me.InserimentoAssenzaSingolaToolStripMenuItem.Name = "InserimentoAssenzaSingolaToolStripMenuItem"
        Me.InserimentoAssenzaSingolaToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.InserimentoAssenzaSingolaToolStripMenuItem.Text = "Inserimento assenza singola"
        '
        'InserimentoAssenzaMultiplaToolStripMenuItem
        '
        Me.InserimentoAssenzaMultiplaToolStripMenuItem.Name = "InserimentoAssenzaMultiplaToolStripMenuItem"
        Me.InserimentoAssenzaMultiplaToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.InserimentoAssenzaMultiplaToolStripMenuItem.Text = "Inserimento assenza multipla"
        '
        'ImportaAssenzeToolStripMenuItem
        '
        Me.ImportaAssenzeToolStripMenuItem.Name = "ImportaAssenzeToolStripMenuItem"
        Me.ImportaAssenzeToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ImportaAssenzeToolStripMenuItem.Text = "Importa assenze da file CSV"
        '
        'MostraAssenzeToolStripMenuItem
        '
        Me.MostraAssenzeToolStripMenuItem.Name = "MostraAssenzeToolStripMenuItem"
        Me.MostraAssenzeToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.MostraAssenzeToolStripMenuItem.Text = "Mostra assenze"
        '
        'CartelliniToolStripMenuItem
        '
        Me.CartelliniToolStripMenuItem.Name = "CartelliniToolStripMenuItem"
        Me.CartelliniToolStripMenuItem.Size = New System.Drawing.Size(78, 20)
        Me.CartelliniToolStripMenuItem.Text = "Cartellini"
        '
        'RToolStripMenuItem
        '
        Me.RToolStripMenuItem.Name = "RToolStripMenuItem"
        Me.RToolStripMenuItem.Size = New System.Drawing.Size(24, 20)
        Me.RToolStripMenuItem.Text = "R"
        '
        'BuoniPastoToolStripMenuItem
        '
        Me.BuoniPastoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImpostazioniBuoniPastoToolStripMenuItem, Me.RiepilogoBuoniPastoToolStripMenuItem})
        Me.BuoniPastoToolStripMenuItem.Name = "BuoniPastoToolStripMenuItem"
        Me.BuoniPastoToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.BuoniPastoToolStripMenuItem.Text = "Buoni pasto"
        '
        'ImpostazioniBuoniPastoToolStripMenuItem
        '
        Me.ImpostazioniBuoniPastoToolStripMenuItem.Name = "ImpostazioniBuoniPastoToolStripMenuItem"
        Me.ImpostazioniBuoniPastoToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ImpostazioniBuoniPastoToolStripMenuItem.Text = "Impostazioni buoni pasto"
        '
        'RiepilogoBuoniPastoToolStripMenuItem
        '
        Me.RiepilogoBuoniPastoToolStripMenuItem.Name = "RiepilogoBuoniPastoToolStripMenuItem"
        Me.RiepilogoBuoniPastoToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.RiepilogoBuoniPastoToolStripMenuItem.Text = "Riepilogo buoni pasto"
        '
        'GestioneCommesseToolStripMenuItem
        '
        Me.GestioneCommesseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommesseToolStripMenuItem, Me.InserimentoCommesseToolStripMenuItem, Me.GiustificativiCommesseToolStripMenuItem, Me.GestioneCommesseValneviaToolStripMenuItem, Me.EsportaCommesseToolStripMenuItem})
        Me.GestioneCommesseToolStripMenuItem.Name = "GestioneCommesseToolStripMenuItem"
        Me.GestioneCommesseToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.GestioneCommesseToolStripMenuItem.Text = "Commesse"
        '
        'CommesseToolStripMenuItem
        '
        Me.CommesseToolStripMenuItem.Name = "CommesseToolStripMenuItem"
        Me.CommesseToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.CommesseToolStripMenuItem.Text = "Gestione commesse"
        '
        'InserimentoCommesseToolStripMenuItem
        '
        Me.InserimentoCommesseToolStripMenuItem.Name = "InserimentoCommesseToolStripMenuItem"
        Me.InserimentoCommesseToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.InserimentoCommesseToolStripMenuItem.Text = "Inserimento commesse"
        Me.InserimentoCommesseToolStripMenuItem.Visible = False
        '
        'GiustificativiCommesseToolStripMenuItem
        '
        Me.GiustificativiCommesseToolStripMenuItem.Name = "GiustificativiCommesseToolStripMenuItem"
        Me.GiustificativiCommesseToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.GiustificativiCommesseToolStripMenuItem.Text = "Giustificativi commesse"
        Me.GiustificativiCommesseToolStripMenuItem.Visible = False
        '
        'GestioneCommesseValneviaToolStripMenuItem
        '
        Me.GestioneCommesseValneviaToolStripMenuItem.Name = "GestioneCommesseValneviaToolStripMenuItem"
        Me.GestioneCommesseValneviaToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.GestioneCommesseValneviaToolStripMenuItem.Text = "Gestione commesse Valnevia"
        Me.GestioneCommesseValneviaToolStripMenuItem.Visible = False
        '
        'EsportaCommesseToolStripMenuItem
        '
        Me.EsportaCommesseToolStripMenuItem.Name = "EsportaCommesseToolStripMenuItem"
        Me.EsportaCommesseToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.EsportaCommesseToolStripMenuItem.Text = "Esporta commesse"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EsportazionePersonalizzataMenuItem, Me.EsportazioneTRIPPADToolStripMenuItem, Me.EsportazioneTeamSystemToolStripMenuItem, Me.EsportazioneINAZToolStripMenuItem, Me.EsportazioneBPOINTToolStripMenuItem, Me.EsportazioneRanocchiToolStripMenuItem, Me.EsportazioneCentroPagheToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(90, 20)
        Me.ToolStripMenuItem1.Text = "Esportazioni"
        '
        'EsportazionePersonalizzataMenuItem
        '
        Me.EsportazionePersonalizzataMenuItem.Name = "EsportazionePersonalizzataMenuItem"
        Me.EsportazionePersonalizzataMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.EsportazionePersonalizzataMenuItem.Text = "Esportazione personalizzata"
        '
        'EsportazioneTRIPPADToolStripMenuItem
        '
        Me.EsportazioneTRIPPADToolStripMenuItem.Name = "EsportazioneTRIPPADToolStripMenuItem"
        Me.EsportazioneTRIPPADToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.EsportazioneTRIPPADToolStripMenuItem.Text = "Esportazione TRRIPA.D (Zucchetti)"
        '
        'EsportazioneTeamSystemToolStripMenuItem
        '
        Me.EsportazioneTeamSystemToolStripMenuItem.Name = "EsportazioneTeamSystemToolStripMenuItem"
        Me.EsportazioneTeamSystemToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.EsportazioneTeamSystemToolStripMenuItem.Text = "Esportazione TeamSystem"
        '
        'EsportazioneINAZToolStripMenuItem
        '
        Me.EsportazioneINAZToolStripMenuItem.Name = "EsportazioneINAZToolStripMenuItem"
        Me.EsportazioneINAZToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.EsportazioneINAZToolStripMenuItem.Text = "Esportazione INAZ"
        '
        'EsportazioneBPOINTToolStripMenuItem
        '
        Me.EsportazioneBPOINTToolStripMenuItem.Name = "EsportazioneBPOINTToolStripMenuItem"
        Me.EsportazioneBPOINTToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.EsportazioneBPOINTToolStripMenuItem.Text = "Esportazione B.POINT"
        '
        'EsportazioneRanocchiToolStripMenuItem
        '
        Me.EsportazioneRanocchiToolStripMenuItem.Name = "EsportazioneRanocchiToolStripMenuItem"
        Me.EsportazioneRanocchiToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.EsportazioneRanocchiToolStripMenuItem.Text = "Esportazione Ranocchi"
        '
        'EsportazioneCentroPagheToolStripMenuItem
        '
        Me.EsportazioneCentroPagheToolStripMenuItem.Name = "EsportazioneCentroPagheToolStripMenuItem"
        Me.EsportazioneCentroPagheToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.EsportazioneCentroPagheToolStripMenuItem.Text = "Esportazione Centro Paghe"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreaCartelliniAutomaticamenteToolStripMenuItem, Me.VisualizzaEccedenzeToolStripMenuItem, Me.ReportInOutScaricatoToolStripMenuItem})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(71, 20)
        Me.ToolStripMenuItem2.Text = "Strumenti"
        '
        'CreaCartelliniAutomaticamenteToolStripMenuItem
        '
        Me.CreaCartelliniAutomaticamenteToolStripMenuItem.Name = "CreaCartelliniAutomaticamenteToolStripMenuItem"
        Me.CreaCartelliniAutomaticamenteToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.CreaCartelliniAutomaticamenteToolStripMenuItem.Text = "Crea cartellini automaticamente"
        '
        'VisualizzaEccedenzeToolStripMenuItem
        '
        Me.VisualizzaEccedenzeToolStripMenuItem.Name = "VisualizzaEccedenzeToolStripMenuItem"
        Me.VisualizzaEccedenzeToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.VisualizzaEccedenzeToolStripMenuItem.Text = "Visualizza eccedenze"
        '
        'ReportInOutScaricatoToolStripMenuItem
        '
        Me.ReportInOutScaricatoToolStripMenuItem.Name = "ReportInOutScaricatoToolStripMenuItem"
        Me.ReportInOutScaricatoToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.ReportInOutScaricatoToolStripMenuItem.Text = "Report InOut scaricato"
        '
        'BancaoreMenu
        '
        Me.BancaoreMenu.Name = "BancaoreMenu"
        Me.BancaoreMenu.Size = New System.Drawing.Size(71, 20)
        Me.BancaoreMenu.Text = "Banca ore"
        Me.BancaoreMenu.Visible = False
        '
        'Opzionale1ToolStripMenuItem
        '
        Me.Opzionale1ToolStripMenuItem.Name = "Opzionale1ToolStripMenuItem"
        Me.Opzionale1ToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.Opzionale1ToolStripMenuItem.Text = "Opzionale 1"
        Me.Opzionale1ToolStripMenuItem.Visible = False
        '
        'Opzionale2ToolStripMenuItem
        '
        Me.Opzionale2ToolStripMenuItem.Name = "Opzionale2ToolStripMenuItem"
        Me.Opzionale2ToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.Opzionale2ToolStripMenuItem.Text = "Opzionale 2"
        Me.Opzionale2ToolStripMenuItem.Visible = False
        '
        'Opzionale3ToolStripMenuItem
        '
        Me.Opzionale3ToolStripMenuItem.Name = "Opzionale3ToolStripMenuItem"
        Me.Opzionale3ToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.Opzionale3ToolStripMenuItem.Text = "Opzionale 3"
        Me.Opzionale3ToolStripMenuItem.Visible = False
        '
        'Opzionale4ToolStripMenuItem
        '
        Me.Opzionale4ToolStripMenuItem.Name = "Opzionale4ToolStripMenuItem"
        Me.Opzionale4ToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.Opzionale4ToolStripMenuItem.Text = "Opzionale 4"
        Me.Opzionale4ToolStripMenuItem.Visible = False
        '
        'Opzionale5ToolStripMenuItem
        '
        Me.Opzionale5ToolStripMenuItem.Name = "Opzionale5ToolStripMenuItem"
        Me.Opzionale5ToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.Opzionale5ToolStripMenuItem.Text = "Opzionale 5"
        Me.Opzionale5ToolStripMenuItem.Visible = False
        '
        'InformazioniToolStripMenuItem
        '
        Me.InformazioniToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InformazioniSoftwareToolStripMenuItem, Me.GuidaAlFunzionamentoToolStripMenuItem})
        Me.InformazioniToolStripMenuItem.Name = "InformazioniToolStripMenuItem"
        Me.InformazioniToolStripMenuItem.Size = New System.Drawing.Size(90, 20)
        Me.InformazioniToolStripMenuItem.Text = "Informazioni"
        '
        'InformazioniSoftwareToolStripMenuItem
        '
        Me.InformazioniSoftwareToolStripMenuItem.Name = "InformazioniSoftwareToolStripMenuItem"
        Me.InformazioniSoftwareToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.InformazioniSoftwareToolStripMenuItem.Text = "Informazioni software"
        '
        'GuidaAlFunzionamentoToolStripMenuItem
        '
        Me.GuidaAlFunzionamentoToolStripMenuItem.Name = "GuidaAlFunzionamentoToolStripMenuItem"
        Me.GuidaAlFunzionamentoToolStripMenuItem.Size = New System.Drawing.Size(300, 22)
        Me.GuidaAlFunzionamentoToolStripMenuItem.Text = "Guida al funzionamento"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Azienda"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(60, 31)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(220, 21)
        Me.ComboBox1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(290, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Anno"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"2015", "2016", "2017", "2018", "2019", "2020", "2021", "2022", "2023", "2024", "2025", "2026", "2027", "2028", "2029", "2030", "2031", "2032", "2033", "2034", "2035"})
        Me.ComboBox2.Location = New System.Drawing.Point(324, 31)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox2.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(394, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Mese"
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.ComboBox3.Location = New System.Drawing.Point(428, 31)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(48, 21)
        Me.ComboBox3.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(486, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Qualifica"
        '
        'ComboBox4
        '
        Me.ComboBox4.DisplayMember = "Descrizione"
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(538, 31)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox4.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(698, 35)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Posizione INAIL"
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(786, 31)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox5.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(898, 35)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Versione di prova"
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(8, 60)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(150, 28)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Importa dati da file"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(164, 60)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(150, 28)
        Me.Button8.TabIndex = 13
        Me.Button8.Text = "Scarica dati InOut"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(320, 60)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(130, 28)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Elaborazione mese"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(456, 60)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(160, 28)
        Me.Button3.TabIndex = 15
        Me.Button3.Text = "Elimina righe selezionate"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(622, 60)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(90, 28)
        Me.Button5.TabIndex = 16
        Me.Button5.Text = "Stampa"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(722, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Cerca nominativo"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(816, 64)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(150, 20)
        Me.TextBox2.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(976, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Doppio clic = apri cartellino"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(1000, 4)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(40, 20)
        Me.TextBox5.TabIndex = 20
        Me.TextBox5.Visible = False
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(1044, 4)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(40, 20)
        Me.TextBox6.TabIndex = 21
        Me.TextBox6.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Location = New System.Drawing.Point(1140, 26)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 22
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Location = New System.Drawing.Point(1194, 26)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 23
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(1160, 79)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(50, 13)
        Me.LinkLabel2.TabIndex = 24
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Sito web"
        Me.LinkLabel2.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabControl1.Location = New System.Drawing.Point(0, 96)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1250, 624)
        Me.TabControl1.TabIndex = 25
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.DataGridView2)
        Me.TabPage3.Controls.Add(Me.Button10)
        Me.TabPage3.Controls.Add(Me.Button9)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1242, 598)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Incongruenze"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(6, 4)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(180, 24)
        Me.Button9.TabIndex = 0
        Me.Button9.Text = "Ricalcola tutti i cartellini"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(192, 4)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(200, 24)
        Me.Button10.TabIndex = 1
        Me.Button10.Text = "Cancella cartellino del dipendente"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(3, 32)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(1236, 563)
        Me.DataGridView2.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1242, 598)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Presenze"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(1236, 592)
        Me.DataGridView1.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.DataGridView3)
        Me.TabPage2.Controls.Add(Me.Button20)
        Me.TabPage2.Controls.Add(Me.Button12)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1242, 598)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Riepiloghi"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(6, 4)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(130, 24)
        Me.Button12.TabIndex = 0
        Me.Button12.Text = "Stampa riepiloghi"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(142, 4)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(130, 24)
        Me.Button20.TabIndex = 1
        Me.Button20.Text = "Riepilogo assenze"
        Me.Button20.UseVisualStyleBackColor = True
        Me.Button20.Visible = False
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Location = New System.Drawing.Point(3, 32)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.ReadOnly = True
        Me.DataGridView3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView3.Size = New System.Drawing.Size(1236, 563)
        Me.DataGridView3.TabIndex = 2
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.DataGridView4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1242, 598)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Dettaglio straordinari"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'DataGridView4
        '
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView4.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.ReadOnly = True
        Me.DataGridView4.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView4.Size = New System.Drawing.Size(1236, 592)
        Me.DataGridView4.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.DataGridView5)
        Me.TabPage7.Controls.Add(Me.PB1)
        Me.TabPage7.Controls.Add(Me.CheckBox3)
        Me.TabPage7.Controls.Add(Me.Button28)
        Me.TabPage7.Controls.Add(Me.Button4)
        Me.TabPage7.Controls.Add(Me.Button7)
        Me.TabPage7.Controls.Add(Me.Button6)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(1242, 598)
        Me.TabPage7.TabIndex = 4
        Me.TabPage7.Text = "Totali annui"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(6, 6)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(120, 26)
        Me.Button6.TabIndex = 0
        Me.Button6.Text = "Aggiorna totali"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(132, 6)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(130, 26)
        Me.Button7.TabIndex = 1
        Me.Button7.Text = "Modifica selezionato"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(268, 6)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(130, 26)
        Me.Button4.TabIndex = 2
        Me.Button4.Text = "Riporta residui"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(404, 6)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(150, 26)
        Me.Button28.TabIndex = 3
        Me.Button28.Text = "Modifica totali attuali"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(566, 11)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(172, 17)
        Me.CheckBox3.TabIndex = 4
        Me.CheckBox3.Text = "Solo dipendenti in forza"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'PB1
        '
        Me.PB1.Location = New System.Drawing.Point(740, 9)
        Me.PB1.Name = "PB1"
        Me.PB1.Size = New System.Drawing.Size(300, 20)
        Me.PB1.TabIndex = 5
        Me.PB1.Visible = False
        '
        'DataGridView5
        '
        Me.DataGridView5.AllowUserToAddRows = False
        Me.DataGridView5.AllowUserToDeleteRows = False
        Me.DataGridView5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView5.Location = New System.Drawing.Point(3, 40)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.ReadOnly = True
        Me.DataGridView5.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView5.Size = New System.Drawing.Size(1236, 555)
        Me.DataGridView5.TabIndex = 6
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.DataGridView6)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(1242, 598)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Totali settimanali"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'DataGridView6
        '
        Me.DataGridView6.AllowUserToAddRows = False
        Me.DataGridView6.AllowUserToDeleteRows = False
        Me.DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView6.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.ReadOnly = True
        Me.DataGridView6.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView6.Size = New System.Drawing.Size(1236, 592)
        Me.DataGridView6.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Panel1)
        Me.TabPage5.Controls.Add(Me.DataGridView11)
        Me.TabPage5.Controls.Add(Me.DataGridView7)
        Me.TabPage5.Controls.Add(Me.Button19)
        Me.TabPage5.Controls.Add(Me.Button17)
        Me.TabPage5.Controls.Add(Me.Button16)
        Me.TabPage5.Controls.Add(Me.Button15)
        Me.TabPage5.Controls.Add(Me.ComboBox10)
        Me.TabPage5.Controls.Add(Me.Label27)
        Me.TabPage5.Controls.Add(Me.Button11)
        Me.TabPage5.Controls.Add(Me.ComboBox6)
        Me.TabPage5.Controls.Add(Me.Label10)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1242, 598)
        Me.TabPage5.TabIndex = 6
        Me.TabPage5.Text = "Presenze giornaliere"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Giorno"
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.ComboBox6.Location = New System.Drawing.Point(52, 6)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(50, 21)
        Me.ComboBox6.TabIndex = 1
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(108, 4)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(130, 25)
        Me.Button11.TabIndex = 2
        Me.Button11.Text = "Visualizza giorno"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(250, 10)
        Me.Label27.Name = "Label27"
        Me.Label27.TabIndex = 3
        Me.Label27.Text = "Sede/Azienda"
        Me.Label27.Visible = False
        '
        'ComboBox10
        '
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Location = New System.Drawing.Point(330, 6)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(200, 21)
        Me.ComboBox10.TabIndex = 4
        Me.ComboBox10.Visible = False
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(536, 4)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(75, 25)
        Me.Button15.TabIndex = 5
        Me.Button15.Text = "Filtra"
        Me.Button15.UseVisualStyleBackColor = True
        Me.Button15.Visible = False
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(620, 4)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(140, 25)
        Me.Button16.TabIndex = 6
        Me.Button16.Text = "Scarica commesse"
        Me.Button16.UseVisualStyleBackColor = True
        Me.Button16.Visible = False
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(766, 4)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(140, 25)
        Me.Button17.TabIndex = 7
        Me.Button17.Text = "Controllo alert"
        Me.Button17.UseVisualStyleBackColor = True
        Me.Button17.Visible = False
        '
        'Button19
        '
        Me.Button19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button19.Location = New System.Drawing.Point(1106, 4)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(130, 25)
        Me.Button19.TabIndex = 8
        Me.Button19.Text = "Button19"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'DataGridView7
        '
        Me.DataGridView7.AllowUserToAddRows = False
        Me.DataGridView7.AllowUserToDeleteRows = False
        Me.DataGridView7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView7.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView7.Location = New System.Drawing.Point(3, 34)
        Me.DataGridView7.Name = "DataGridView7"
        Me.DataGridView7.ReadOnly = True
        Me.DataGridView7.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView7.Size = New System.Drawing.Size(780, 425)
        Me.DataGridView7.TabIndex = 9
        '
        'DataGridView11
        '
        Me.DataGridView11.AllowUserToAddRows = False
        Me.DataGridView11.AllowUserToDeleteRows = False
        Me.DataGridView11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView11.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView11.Location = New System.Drawing.Point(789, 34)
        Me.DataGridView11.Name = "DataGridView11"
        Me.DataGridView11.ReadOnly = True
        Me.DataGridView11.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView11.Size = New System.Drawing.Size(450, 425)
        Me.DataGridView11.TabIndex = 10
        Me.DataGridView11.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Button14)
        Me.Panel1.Controls.Add(Me.Button21)
        Me.Panel1.Controls.Add(Me.Button13)
        Me.Panel1.Controls.Add(Me.Button18)
        Me.Panel1.Controls.Add(Me.CheckBox4)
        Me.Panel1.Controls.Add(Me.CheckBox19)
        Me.Panel1.Controls.Add(Me.CheckBox17)
        Me.Panel1.Controls.Add(Me.CheckBox5)
        Me.Panel1.Controls.Add(Me.CheckBox2)
        Me.Panel1.Controls.Add(Me.TextBox11)
        Me.Panel1.Controls.Add(Me.ComboBox8)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.TextBox10)
        Me.Panel1.Controls.Add(Me.ComboBox7)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.TextBox9)
        Me.Panel1.Controls.Add(Me.ComboBox9)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.TextBox8)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.TextBox12)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.TextBox7)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.TextBox4)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.TextBox3)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.MaskedTextBox6)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.MaskedTextBox5)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.MaskedTextBox4)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.MaskedTextBox3)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.MaskedTextBox2)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.MaskedTextBox1)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Location = New System.Drawing.Point(3, 463)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1236, 132)
        Me.Panel1.TabIndex = 11
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 6)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Entrata 1"
        '
        'MaskedTextBox1
        '
        Me.MaskedTextBox1.Location = New System.Drawing.Point(8, 22)
        Me.MaskedTextBox1.Mask = "00:00"
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.Size = New System.Drawing.Size(50, 20)
        Me.MaskedTextBox1.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(68, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Uscita 1"
        '
        'MaskedTextBox2
        '
        Me.MaskedTextBox2.Location = New System.Drawing.Point(68, 22)
        Me.MaskedTextBox2.Mask = "00:00"
        Me.MaskedTextBox2.Name = "MaskedTextBox2"
        Me.MaskedTextBox2.Size = New System.Drawing.Size(50, 20)
        Me.MaskedTextBox2.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(128, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Entrata 2"
        '
        'MaskedTextBox3
        '
        Me.MaskedTextBox3.Location = New System.Drawing.Point(128, 22)
        Me.MaskedTextBox3.Mask = "00:00"
        Me.MaskedTextBox3.Name = "MaskedTextBox3"
        Me.MaskedTextBox3.Size = New System.Drawing.Size(50, 20)
        Me.MaskedTextBox3.TabIndex = 5
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(188, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Uscita 2"
        '
        'MaskedTextBox4
        '
        Me.MaskedTextBox4.Location = New System.Drawing.Point(188, 22)
        Me.MaskedTextBox4.Mask = "00:00"
        Me.MaskedTextBox4.Name = "MaskedTextBox4"
        Me.MaskedTextBox4.Size = New System.Drawing.Size(50, 20)
        Me.MaskedTextBox4.TabIndex = 7
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(248, 6)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "Entrata 3"
        '
        'MaskedTextBox5
        '
        Me.MaskedTextBox5.Location = New System.Drawing.Point(248, 22)
        Me.MaskedTextBox5.Mask = "00:00"
        Me.MaskedTextBox5.Name = "MaskedTextBox5"
        Me.MaskedTextBox5.Size = New System.Drawing.Size(50, 20)
        Me.MaskedTextBox5.TabIndex = 9
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(308, 6)
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 10
        Me.Label24.Text = "Uscita 3"
        '
        'MaskedTextBox6
        '
        Me.MaskedTextBox6.Location = New System.Drawing.Point(308, 22)
        Me.MaskedTextBox6.Mask = "00:00"
        Me.MaskedTextBox6.Name = "MaskedTextBox6"
        Me.MaskedTextBox6.Size = New System.Drawing.Size(50, 20)
        Me.MaskedTextBox6.TabIndex = 11
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Note"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(52, 52)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(318, 20)
        Me.TextBox3.TabIndex = 13
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 81)
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 14
        Me.Label22.Text = "Sede 1"
        Me.Label22.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(52, 78)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(70, 20)
        Me.TextBox4.TabIndex = 15
        Me.TextBox4.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(128, 81)
        Me.Label25.Name = "Label25"
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "Sede 2"
        Me.Label25.Visible = False
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(172, 78)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(70, 20)
        Me.TextBox7.TabIndex = 17
        Me.TextBox7.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(248, 81)
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 18
        Me.Label26.Text = "Sede 3"
        Me.Label26.Visible = False
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(292, 78)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(70, 20)
        Me.TextBox12.TabIndex = 19
        Me.TextBox12.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 107)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Codice causale"
        Me.Label8.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(90, 104)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox1.TabIndex = 21
        Me.TextBox1.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(180, 106)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(141, 17)
        Me.CheckBox1.TabIndex = 22
        Me.CheckBox1.Text = "Riposo compensativo"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(470, 6)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 23
        Me.Label20.Text = "Causale"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(640, 6)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 24
        Me.Label21.Text = "Ore"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(390, 25)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "Ordinarie"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(640, 22)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(55, 20)
        Me.TextBox8.TabIndex = 26
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(390, 51)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 27
        Me.Label17.Text = "Straordinari"
        '
        'ComboBox9
        '
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(470, 48)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox9.TabIndex = 28
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(640, 48)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(55, 20)
        Me.TextBox9.TabIndex = 29
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(390, 77)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 30
        Me.Label18.Text = "Permesso"
        '
        'ComboBox7
        '
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(470, 74)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox7.TabIndex = 31
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(640, 74)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(55, 20)
        Me.TextBox10.TabIndex = 32
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(390, 103)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 33
        Me.Label19.Text = "Assenza"
        '
        'ComboBox8
        '
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(470, 100)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox8.TabIndex = 34
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(640, 100)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(55, 20)
        Me.TextBox11.TabIndex = 35
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(720, 6)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(92, 17)
        Me.CheckBox2.TabIndex = 36
        Me.CheckBox2.Text = "Buono pasto"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(720, 30)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox5.TabIndex = 37
        Me.CheckBox5.Text = "Trasferta"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Location = New System.Drawing.Point(720, 54)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(104, 17)
        Me.CheckBox17.TabIndex = 38
        Me.CheckBox17.Text = "Pernottamento"
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Location = New System.Drawing.Point(720, 78)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(129, 17)
        Me.CheckBox19.TabIndex = 39
        Me.CheckBox19.Text = "Modificato a mano"
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(720, 102)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(197, 17)
        Me.CheckBox4.TabIndex = 40
        Me.CheckBox4.Text = "Conteggia entrata anticipata"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button18.Location = New System.Drawing.Point(1090, 4)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(135, 26)
        Me.Button18.TabIndex = 41
        Me.Button18.Text = "Carica giornata"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button13.Location = New System.Drawing.Point(1090, 34)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(135, 26)
        Me.Button13.TabIndex = 42
        Me.Button13.Text = "Ricalcola"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button21.Location = New System.Drawing.Point(1090, 64)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(135, 26)
        Me.Button21.TabIndex = 43
        Me.Button21.Text = "Button21"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button14.Location = New System.Drawing.Point(1090, 94)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(135, 26)
        Me.Button14.TabIndex = 44
        Me.Button14.Text = "Elimina giornata"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.DataGridView9)
        Me.TabPage9.Controls.Add(Me.Button36)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(1242, 598)
        Me.TabPage9.TabIndex = 7
        Me.TabPage9.Text = "Scadenze"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'Button36
        '
        Me.Button36.Location = New System.Drawing.Point(6, 4)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(180, 24)
        Me.Button36.TabIndex = 0
        Me.Button36.Text = "Mostra tutte le scadenze"
        Me.Button36.UseVisualStyleBackColor = True
        '
        'DataGridView9
        '
        Me.DataGridView9.AllowUserToAddRows = False
        Me.DataGridView9.AllowUserToDeleteRows = False
        Me.DataGridView9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView9.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView9.Location = New System.Drawing.Point(3, 32)
        Me.DataGridView9.Name = "DataGridView9"
        Me.DataGridView9.ReadOnly = True
        Me.DataGridView9.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView9.Size = New System.Drawing.Size(1236, 563)
        Me.DataGridView9.TabIndex = 1
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.DataGridView10)
        Me.TabPage8.Controls.Add(Me.DataGridView8)
        Me.TabPage8.Controls.Add(Me.Button25)
        Me.TabPage8.Controls.Add(Me.Button23)
        Me.TabPage8.Controls.Add(Me.Button26)
        Me.TabPage8.Controls.Add(Me.Button27)
        Me.TabPage8.Controls.Add(Me.Button22)
        Me.TabPage8.Controls.Add(Me.Button24)
        Me.TabPage8.Controls.Add(Me.ComboBox11)
        Me.TabPage8.Controls.Add(Me.Label28)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(1242, 598)
        Me.TabPage8.TabIndex = 8
        Me.TabPage8.Text = "Ore per sede"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 10)
        Me.Label28.Name = "Label28"
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Sede"
        '
        'ComboBox11
        '
        Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11.Enabled = False
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Location = New System.Drawing.Point(44, 6)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(220, 21)
        Me.ComboBox11.TabIndex = 1
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(270, 4)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(120, 25)
        Me.Button24.TabIndex = 2
        Me.Button24.Text = "Visualizza ore"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Enabled = False
        Me.Button22.Location = New System.Drawing.Point(396, 4)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(140, 25)
        Me.Button22.TabIndex = 3
        Me.Button22.Text = "Reimporta dati sedi"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(542, 4)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(150, 25)
        Me.Button27.TabIndex = 4
        Me.Button27.Text = "Aggiornamento manuale"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(698, 4)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(150, 25)
        Me.Button26.TabIndex = 5
        Me.Button26.Text = "Stampa ore giornaliere"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(854, 4)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(120, 25)
        Me.Button23.TabIndex = 6
        Me.Button23.Text = "Stampe periodo"
        Me.Button23.UseVisualStyleBackColor = True
        Me.Button23.Visible = False
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(980, 4)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(120, 25)
        Me.Button25.TabIndex = 7
        Me.Button25.Text = "Riepilogo sedi"
        Me.Button25.UseVisualStyleBackColor = True
        Me.Button25.Visible = False
        '
        'DataGridView8
        '
        Me.DataGridView8.AllowUserToAddRows = False
        Me.DataGridView8.AllowUserToDeleteRows = False
        Me.DataGridView8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView8.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView8.Enabled = False
        Me.DataGridView8.Location = New System.Drawing.Point(3, 32)
        Me.DataGridView8.Name = "DataGridView8"
        Me.DataGridView8.ReadOnly = True
        Me.DataGridView8.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView8.Size = New System.Drawing.Size(800, 563)
        Me.DataGridView8.TabIndex = 8
        '
        'DataGridView10
        '
        Me.DataGridView10.AllowUserToAddRows = False
        Me.DataGridView10.AllowUserToDeleteRows = False
        Me.DataGridView10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView10.Enabled = False
        Me.DataGridView10.Location = New System.Drawing.Point(809, 32)
        Me.DataGridView10.Name = "DataGridView10"
        Me.DataGridView10.ReadOnly = True
        Me.DataGridView10.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView10.Size = New System.Drawing.Size(430, 563)
        Me.DataGridView10.TabIndex = 9
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.DataGridView12)
        Me.TabPage10.Controls.Add(Me.Button29)
        Me.TabPage10.Controls.Add(Me.ComboBox12)
        Me.TabPage10.Controls.Add(Me.Label29)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(1242, 598)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "Assenze del mese"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 10)
        Me.Label29.Name = "Label29"
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Tipo assenza"
        '
        'ComboBox12
        '
        Me.ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox12.FormattingEnabled = True
        Me.ComboBox12.Location = New System.Drawing.Point(84, 6)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(220, 21)
        Me.ComboBox12.TabIndex = 1
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(310, 4)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(100, 25)
        Me.Button29.TabIndex = 2
        Me.Button29.Text = "Visualizza"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'DataGridView12
        '
        Me.DataGridView12.AllowUserToAddRows = False
        Me.DataGridView12.AllowUserToDeleteRows = False
        Me.DataGridView12.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView12.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView12.Location = New System.Drawing.Point(3, 32)
        Me.DataGridView12.Name = "DataGridView12"
        Me.DataGridView12.ReadOnly = True
        Me.DataGridView12.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView12.Size = New System.Drawing.Size(1236, 563)
        Me.DataGridView12.TabIndex = 3
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.DataGridView13)
        Me.TabPage11.Controls.Add(Me.Button35)
        Me.TabPage11.Controls.Add(Me.Button34)
        Me.TabPage11.Controls.Add(Me.Button33)
        Me.TabPage11.Controls.Add(Me.Button32)
        Me.TabPage11.Controls.Add(Me.Button31)
        Me.TabPage11.Controls.Add(Me.Button30)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(1242, 598)
        Me.TabPage11.TabIndex = 10
        Me.TabPage11.Text = "Dettaglio ore"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(6, 4)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(120, 24)
        Me.Button30.TabIndex = 0
        Me.Button30.Text = "Button30"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(132, 4)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(120, 24)
        Me.Button31.TabIndex = 1
        Me.Button31.Text = "Button31"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(258, 4)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(120, 24)
        Me.Button32.TabIndex = 2
        Me.Button32.Text = "Button32"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(384, 4)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(120, 24)
        Me.Button33.TabIndex = 3
        Me.Button33.Text = "Button33"
        Me.Button33.UseVisualStyleBackColor = True
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(510, 4)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(120, 24)
        Me.Button34.TabIndex = 4
        Me.Button34.Text = "Button34"
        Me.Button34.UseVisualStyleBackColor = True
        '
        'Button35
        '
        Me.Button35.Location = New System.Drawing.Point(636, 4)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(120, 24)
        Me.Button35.TabIndex = 5
        Me.Button35.Text = "Button35"
        Me.Button35.UseVisualStyleBackColor = True
        '
        'DataGridView13
        '
        Me.DataGridView13.AllowUserToAddRows = False
        Me.DataGridView13.AllowUserToDeleteRows = False
        Me.DataGridView13.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView13.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView13.Location = New System.Drawing.Point(3, 32)
        Me.DataGridView13.Name = "DataGridView13"
        Me.DataGridView13.ReadOnly = True
        Me.DataGridView13.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView13.Size = New System.Drawing.Size(1236, 563)
        Me.DataGridView13.TabIndex = 6
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 3600000
        '
        'DataGridViewExtensionComponent1
        '
        Me.DataGridViewExtensionComponent1.ContainerControl = Me
        '
        'OFD
        '
        Me.OFD.Title = "Seleziona il file delle timbrature"
        '
        'OFD1
        '
        Me.OFD1.Title = "Seleziona il file elenco.csv"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Title = "Seleziona il file CSV delle assenze"
        '
        'Folder1
        '
        Me.Folder1.Description = "Seleziona una cartella"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1250, 720)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(900, 600)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RiPre - Rilevazione Presenze"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        CType(Me.DataGridView12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage11.ResumeLayout(False)
        CType(Me.DataGridView13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
