<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits LeggiDatiTares.LeggiDatiTaresForm

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileConfigurazioneIniziale = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsertNewSerial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileConnessioneProdotti = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileCollegamentoProdotti = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBackupDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileApriCartellaDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EseguiImportDatiMetriciTarsu = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnEseguiImportDatiMetriciTares = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsmnImportPlanimetrie = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiepToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SicurezzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CambioPasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsiLicenza = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfoVersione = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformazioniSulProgrammaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsMenu = New System.Windows.Forms.ToolStrip()
        Me.btnEsci = New System.Windows.Forms.ToolStripButton()
        Me.btnEsploraDati = New System.Windows.Forms.ToolStripButton()
        Me.btnRiepilogoFlussi = New System.Windows.Forms.ToolStripButton()
        Me.btnImportFlussi = New System.Windows.Forms.ToolStripButton()
        Me.btnSincronizza = New System.Windows.Forms.ToolStripButton()
        Me.btnControllaAggiornamenti = New System.Windows.Forms.ToolStripButton()
        Me.btnSuggerimenti = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblSubscriptionInformation = New System.Windows.Forms.Label()
        Me.lblLicenzaSelezionata = New System.Windows.Forms.Label()
        Me.lblInfoLicenza = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblDescrizioneLogIn = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.bckComandi = New System.ComponentModel.BackgroundWorker()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ctxImportazioneFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ImportaFlussiDatiMetriciTarsu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaFlussiDatiMetriciTARES = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaFlussiPlanimetrieImmobiliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxSincronizzazione = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnSincronizzaDatiMetriciDocfa = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSincronizzaDatiMetriciPlanimetrie = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrLicenzaSottoscrizione = New System.Windows.Forms.Timer(Me.components)
        Me.btnManualeOperativo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.tlsMenu.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxImportazioneFile.SuspendLayout()
        Me.ctxSincronizzazione.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ImportToolStripMenuItem, Me.SicurezzaToolStripMenuItem, Me.tlsiLicenza, Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1237, 28)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileConfigurazioneIniziale, Me.mnuInsertNewSerial, Me.mnuFileConnessioneProdotti, Me.mnuFileCollegamentoProdotti, Me.mnuFileBackupDatabase, Me.mnuFileApriCartellaDatabase, Me.EsciToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(44, 24)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'mnuFileConfigurazioneIniziale
        '
        Me.mnuFileConfigurazioneIniziale.Image = My.Resources.Resources.Database_1_64x64
        Me.mnuFileConfigurazioneIniziale.Name = "mnuFileConfigurazioneIniziale"
        Me.mnuFileConfigurazioneIniziale.Size = New System.Drawing.Size(334, 24)
        Me.mnuFileConfigurazioneIniziale.Text = "Configurazione Iniziale"
        '
        'mnuInsertNewSerial
        '
        Me.mnuInsertNewSerial.Name = "mnuInsertNewSerial"
        Me.mnuInsertNewSerial.Size = New System.Drawing.Size(334, 24)
        Me.mnuInsertNewSerial.Text = "Inserisci nuovo seriale"
        '
        'mnuFileConnessioneProdotti
        '
        Me.mnuFileConnessioneProdotti.Image = My.Resources.Resources.prodottianutel
        Me.mnuFileConnessioneProdotti.Name = "mnuFileConnessioneProdotti"
        Me.mnuFileConnessioneProdotti.Size = New System.Drawing.Size(334, 24)
        Me.mnuFileConnessioneProdotti.Text = "Configurazione connessione prodotti"
        '
        'mnuFileCollegamentoProdotti
        '
        Me.mnuFileCollegamentoProdotti.Name = "mnuFileCollegamentoProdotti"
        Me.mnuFileCollegamentoProdotti.Size = New System.Drawing.Size(334, 24)
        Me.mnuFileCollegamentoProdotti.Text = "Configurazione collegamento prodotti"
        '
        'mnuFileBackupDatabase
        '
        Me.mnuFileBackupDatabase.Name = "mnuFileBackupDatabase"
        Me.mnuFileBackupDatabase.Size = New System.Drawing.Size(334, 24)
        Me.mnuFileBackupDatabase.Text = "Backup Database"
        '
        'mnuFileApriCartellaDatabase
        '
        Me.mnuFileApriCartellaDatabase.Name = "mnuFileApriCartellaDatabase"
        Me.mnuFileApriCartellaDatabase.Size = New System.Drawing.Size(334, 24)
        Me.mnuFileApriCartellaDatabase.Text = "Apri cartella Database"
        '
        'EsciToolStripMenuItem
        '
        Me.EsciToolStripMenuItem.Image = My.Resources.Resources.ErrorCircle_64
        Me.EsciToolStripMenuItem.Name = "EsciToolStripMenuItem"
        Me.EsciToolStripMenuItem.Size = New System.Drawing.Size(334, 24)
        Me.EsciToolStripMenuItem.Text = "Esci"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EseguiImportDatiMetriciTarsu, Me.tlsmnEseguiImportDatiMetriciTares, Me.tlsmnImportPlanimetrie, Me.RiepToolStripMenuItem})
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(66, 24)
        Me.ImportToolStripMenuItem.Text = "Import"
        '
        'EseguiImportDatiMetriciTarsu
        '
        Me.EseguiImportDatiMetriciTarsu.Image = My.Resources.Resources.fileimport_64
        Me.EseguiImportDatiMetriciTarsu.Name = "EseguiImportDatiMetriciTarsu"
        Me.EseguiImportDatiMetriciTarsu.Size = New System.Drawing.Size(350, 24)
        Me.EseguiImportDatiMetriciTarsu.Text = "Esegui import flussi Dati Metrici TARSU"
        '
        'tlsmnEseguiImportDatiMetriciTares
        '
        Me.tlsmnEseguiImportDatiMetriciTares.Image = My.Resources.Resources.fileimport_64
        Me.tlsmnEseguiImportDatiMetriciTares.Name = "tlsmnEseguiImportDatiMetriciTares"
        Me.tlsmnEseguiImportDatiMetriciTares.Size = New System.Drawing.Size(350, 24)
        Me.tlsmnEseguiImportDatiMetriciTares.Text = "Esegui import flussi Dati Metrici TARES"
        '
        'tlsmnImportPlanimetrie
        '
        Me.tlsmnImportPlanimetrie.Image = My.Resources.Resources.fileimport_64
        Me.tlsmnImportPlanimetrie.Name = "tlsmnImportPlanimetrie"
        Me.tlsmnImportPlanimetrie.Size = New System.Drawing.Size(350, 24)
        Me.tlsmnImportPlanimetrie.Text = "Esegui import flussi Planimetrie Immobili"
        '
        'RiepToolStripMenuItem
        '
        Me.RiepToolStripMenuItem.Name = "RiepToolStripMenuItem"
        Me.RiepToolStripMenuItem.Size = New System.Drawing.Size(350, 24)
        Me.RiepToolStripMenuItem.Text = "Riepilogo flussi"
        '
        'SicurezzaToolStripMenuItem
        '
        Me.SicurezzaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CambioPasswordToolStripMenuItem})
        Me.SicurezzaToolStripMenuItem.Name = "SicurezzaToolStripMenuItem"
        Me.SicurezzaToolStripMenuItem.Size = New System.Drawing.Size(83, 24)
        Me.SicurezzaToolStripMenuItem.Text = "Sicurezza"
        '
        'CambioPasswordToolStripMenuItem
        '
        Me.CambioPasswordToolStripMenuItem.Name = "CambioPasswordToolStripMenuItem"
        Me.CambioPasswordToolStripMenuItem.Size = New System.Drawing.Size(195, 24)
        Me.CambioPasswordToolStripMenuItem.Text = "Cambio Password"
        '
        'tlsiLicenza
        '
        Me.tlsiLicenza.Name = "tlsiLicenza"
        Me.tlsiLicenza.Size = New System.Drawing.Size(70, 24)
        Me.tlsiLicenza.Text = "Licenza"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnManualeOperativo, Me.mnuInfoVersione, Me.InformazioniSulProgrammaToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(28, 24)
        Me.ToolStripMenuItem1.Text = "?"
        '
        'mnuInfoVersione
        '
        Me.mnuInfoVersione.Name = "mnuInfoVersione"
        Me.mnuInfoVersione.Size = New System.Drawing.Size(267, 24)
        Me.mnuInfoVersione.Text = "Info sulla versione"
        '
        'InformazioniSulProgrammaToolStripMenuItem
        '
        Me.InformazioniSulProgrammaToolStripMenuItem.Image = My.Resources.Resources.Help_32
        Me.InformazioniSulProgrammaToolStripMenuItem.Name = "InformazioniSulProgrammaToolStripMenuItem"
        Me.InformazioniSulProgrammaToolStripMenuItem.Size = New System.Drawing.Size(267, 24)
        Me.InformazioniSulProgrammaToolStripMenuItem.Text = "Informazioni sul programma"
        '
        'tlsMenu
        '
        Me.tlsMenu.ImageScalingSize = New System.Drawing.Size(64, 64)
        Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEsci, Me.btnEsploraDati, Me.btnRiepilogoFlussi, Me.btnImportFlussi, Me.btnSincronizza, Me.btnControllaAggiornamenti, Me.btnSuggerimenti})
        Me.tlsMenu.Location = New System.Drawing.Point(0, 28)
        Me.tlsMenu.Name = "tlsMenu"
        Me.tlsMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tlsMenu.Size = New System.Drawing.Size(1237, 91)
        Me.tlsMenu.TabIndex = 1
        Me.tlsMenu.Text = "ToolStrip1"
        '
        'btnEsci
        '
        Me.btnEsci.Image = My.Resources.Resources.ErrorCircle_64
        Me.btnEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsci.Name = "btnEsci"
        Me.btnEsci.Size = New System.Drawing.Size(68, 88)
        Me.btnEsci.Text = "Logout"
        Me.btnEsci.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnEsploraDati
        '
        Me.btnEsploraDati.Image = My.Resources.Resources.Search_64
        Me.btnEsploraDati.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEsploraDati.Name = "btnEsploraDati"
        Me.btnEsploraDati.Size = New System.Drawing.Size(92, 88)
        Me.btnEsploraDati.Text = "Esplora dati"
        Me.btnEsploraDati.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnRiepilogoFlussi
        '
        Me.btnRiepilogoFlussi.Image = My.Resources.Resources.docs2_1st_important_64
        Me.btnRiepilogoFlussi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRiepilogoFlussi.Name = "btnRiepilogoFlussi"
        Me.btnRiepilogoFlussi.Size = New System.Drawing.Size(115, 88)
        Me.btnRiepilogoFlussi.Text = "Riepilogo flussi"
        Me.btnRiepilogoFlussi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnRiepilogoFlussi.ToolTipText = "Visualizza un riepilogo dei flussi importati"
        '
        'btnImportFlussi
        '
        Me.btnImportFlussi.Image = My.Resources.Resources.fileimport_64
        Me.btnImportFlussi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImportFlussi.Name = "btnImportFlussi"
        Me.btnImportFlussi.Size = New System.Drawing.Size(95, 88)
        Me.btnImportFlussi.Text = "Import flussi"
        Me.btnImportFlussi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnImportFlussi.ToolTipText = "Importa flussi"
        '
        'btnSincronizza
        '
        Me.btnSincronizza.Image = My.Resources.Resources.sync
        Me.btnSincronizza.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSincronizza.Name = "btnSincronizza"
        Me.btnSincronizza.Size = New System.Drawing.Size(88, 88)
        Me.btnSincronizza.Text = "Sincronizza"
        Me.btnSincronizza.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnControllaAggiornamenti
        '
        Me.btnControllaAggiornamenti.Image = My.Resources.Resources.Software_update_64
        Me.btnControllaAggiornamenti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnControllaAggiornamenti.Name = "btnControllaAggiornamenti"
        Me.btnControllaAggiornamenti.Size = New System.Drawing.Size(176, 88)
        Me.btnControllaAggiornamenti.Text = "Controlla aggiornamenti"
        Me.btnControllaAggiornamenti.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnSuggerimenti
        '
        Me.btnSuggerimenti.Image = My.Resources.Resources.MisanorIcona
        Me.btnSuggerimenti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSuggerimenti.Name = "btnSuggerimenti"
        Me.btnSuggerimenti.Size = New System.Drawing.Size(102, 88)
        Me.btnSuggerimenti.Text = "Suggerimenti"
        Me.btnSuggerimenti.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.lblSubscriptionInformation)
        Me.Panel1.Controls.Add(Me.lblLicenzaSelezionata)
        Me.Panel1.Controls.Add(Me.lblInfoLicenza)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.lblDescrizioneLogIn)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 713)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1237, 37)
        Me.Panel1.TabIndex = 2
        '
        'lblSubscriptionInformation
        '
        Me.lblSubscriptionInformation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubscriptionInformation.AutoSize = True
        Me.lblSubscriptionInformation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblSubscriptionInformation.Location = New System.Drawing.Point(1021, 20)
        Me.lblSubscriptionInformation.Name = "lblSubscriptionInformation"
        Me.lblSubscriptionInformation.Size = New System.Drawing.Size(11, 14)
        Me.lblSubscriptionInformation.TabIndex = 12
        Me.lblSubscriptionInformation.Text = "-"
        '
        'lblLicenzaSelezionata
        '
        Me.lblLicenzaSelezionata.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLicenzaSelezionata.AutoSize = True
        Me.lblLicenzaSelezionata.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblLicenzaSelezionata.ForeColor = System.Drawing.Color.Red
        Me.lblLicenzaSelezionata.Location = New System.Drawing.Point(504, 21)
        Me.lblLicenzaSelezionata.Name = "lblLicenzaSelezionata"
        Me.lblLicenzaSelezionata.Size = New System.Drawing.Size(13, 14)
        Me.lblLicenzaSelezionata.TabIndex = 10
        Me.lblLicenzaSelezionata.Text = "-"
        '
        'lblInfoLicenza
        '
        Me.lblInfoLicenza.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblInfoLicenza.AutoSize = True
        Me.lblInfoLicenza.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblInfoLicenza.ForeColor = System.Drawing.Color.Red
        Me.lblInfoLicenza.Location = New System.Drawing.Point(39, 5)
        Me.lblInfoLicenza.Name = "lblInfoLicenza"
        Me.lblInfoLicenza.Size = New System.Drawing.Size(13, 13)
        Me.lblInfoLicenza.TabIndex = 7
        Me.lblInfoLicenza.Text = "-"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox2.Image = My.Resources.Resources.user_32
        Me.PictureBox2.Location = New System.Drawing.Point(1, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'lblDescrizioneLogIn
        '
        Me.lblDescrizioneLogIn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDescrizioneLogIn.AutoSize = True
        Me.lblDescrizioneLogIn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblDescrizioneLogIn.Location = New System.Drawing.Point(38, 22)
        Me.lblDescrizioneLogIn.Name = "lblDescrizioneLogIn"
        Me.lblDescrizioneLogIn.Size = New System.Drawing.Size(11, 14)
        Me.lblDescrizioneLogIn.TabIndex = 5
        Me.lblDescrizioneLogIn.Text = "-"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(29, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 25)
        Me.Label1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(990, 671)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(256, 33)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Pellazo - Zentalia"
        '
        'bckComandi
        '
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.Resources.anutelmain
        Me.PictureBox1.Location = New System.Drawing.Point(0, 110)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1237, 105)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'ctxImportazioneFile
        '
        Me.ctxImportazioneFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportaFlussiDatiMetriciTarsu, Me.ImportaFlussiDatiMetriciTARES, Me.ImportaFlussiPlanimetrieImmobiliToolStripMenuItem})
        Me.ctxImportazioneFile.Name = "ctxImportazioneFile"
        Me.ctxImportazioneFile.Size = New System.Drawing.Size(312, 76)
        '
        'ImportaFlussiDatiMetriciTarsu
        '
        Me.ImportaFlussiDatiMetriciTarsu.Name = "ImportaFlussiDatiMetriciTarsu"
        Me.ImportaFlussiDatiMetriciTarsu.Size = New System.Drawing.Size(311, 24)
        Me.ImportaFlussiDatiMetriciTarsu.Text = "Importa flussi Dati Metrici TARSU"
        '
        'ImportaFlussiDatiMetriciTARES
        '
        Me.ImportaFlussiDatiMetriciTARES.Name = "ImportaFlussiDatiMetriciTARES"
        Me.ImportaFlussiDatiMetriciTARES.Size = New System.Drawing.Size(311, 24)
        Me.ImportaFlussiDatiMetriciTARES.Text = "Importa flussi Dati Metrici TARES"
        '
        'ImportaFlussiPlanimetrieImmobiliToolStripMenuItem
        '
        Me.ImportaFlussiPlanimetrieImmobiliToolStripMenuItem.Name = "ImportaFlussiPlanimetrieImmobiliToolStripMenuItem"
        Me.ImportaFlussiPlanimetrieImmobiliToolStripMenuItem.Size = New System.Drawing.Size(311, 24)
        Me.ImportaFlussiPlanimetrieImmobiliToolStripMenuItem.Text = "Importa flussi Planimetrie Immobili"
        '
        'ctxSincronizzazione
        '
        Me.ctxSincronizzazione.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSincronizzaDatiMetriciDocfa, Me.btnSincronizzaDatiMetriciPlanimetrie})
        Me.ctxSincronizzazione.Name = "ctxSincronizzazione"
        Me.ctxSincronizzazione.Size = New System.Drawing.Size(238, 52)
        '
        'btnSincronizzaDatiMetriciDocfa
        '
        Me.btnSincronizzaDatiMetriciDocfa.Name = "btnSincronizzaDatiMetriciDocfa"
        Me.btnSincronizzaDatiMetriciDocfa.Size = New System.Drawing.Size(237, 24)
        Me.btnSincronizzaDatiMetriciDocfa.Text = "Dati Metrici/DOCFA"
        '
        'btnSincronizzaDatiMetriciPlanimetrie
        '
        Me.btnSincronizzaDatiMetriciPlanimetrie.Name = "btnSincronizzaDatiMetriciPlanimetrie"
        Me.btnSincronizzaDatiMetriciPlanimetrie.Size = New System.Drawing.Size(237, 24)
        Me.btnSincronizzaDatiMetriciPlanimetrie.Text = "Dati Metrici/Planimetrie"
        '
        'tmrLicenzaSottoscrizione
        '
        Me.tmrLicenzaSottoscrizione.Interval = 600000
        '
        'btnManualeOperativo
        '
        Me.btnManualeOperativo.Name = "btnManualeOperativo"
        Me.btnManualeOperativo.Size = New System.Drawing.Size(267, 24)
        Me.btnManualeOperativo.Text = "Manuale Operativo"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(1237, 750)
        Me.Controls.Add(Me.tlsMenu)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = My.Resources.Resources.datitares
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dati Tares"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tlsMenu.ResumeLayout(False)
        Me.tlsMenu.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxImportazioneFile.ResumeLayout(False)
        Me.ctxSincronizzazione.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tlsMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EsciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EseguiImportDatiMetriciTarsu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImportFlussi As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents RiepToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SicurezzaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CambioPasswordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InformazioniSulProgrammaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDescrizioneLogIn As System.Windows.Forms.Label
    Friend WithEvents lblInfoLicenza As System.Windows.Forms.Label
    Friend WithEvents btnControllaAggiornamenti As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRiepilogoFlussi As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEsploraDati As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuInfoVersione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileBackupDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileConfigurazioneIniziale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileConnessioneProdotti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bckComandi As System.ComponentModel.BackgroundWorker
    Friend WithEvents mnuFileCollegamentoProdotti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSuggerimenti As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsiLicenza As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblLicenzaSelezionata As System.Windows.Forms.Label
    Friend WithEvents ctxImportazioneFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ImportaFlussiDatiMetriciTarsu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaFlussiPlanimetrieImmobiliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSincronizza As System.Windows.Forms.ToolStripButton
    Friend WithEvents ctxSincronizzazione As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnSincronizzaDatiMetriciDocfa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSincronizzaDatiMetriciPlanimetrie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaFlussiDatiMetriciTARES As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsmnEseguiImportDatiMetriciTares As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsmnImportPlanimetrie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileApriCartellaDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertNewSerial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrLicenzaSottoscrizione As System.Windows.Forms.Timer
    Friend WithEvents lblSubscriptionInformation As System.Windows.Forms.Label
    Friend WithEvents btnManualeOperativo As System.Windows.Forms.ToolStripMenuItem
End Class
