Partial Class frmEsploraTarsu
    Inherits LeggiDatiTaresForm

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabRicerca = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFiltroSezione = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFiltroFoglio = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFiltroNumero = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtFiltroDenominatore = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFiltroSubalterno = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFiltroIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbFiltroCategoria = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbFiltroRaggruppamentiCategoria = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtFiltroFabbricatiFlusso = New System.Windows.Forms.MaskedTextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cmbFiltroFabbricatiBancaDati = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtFiltroSuperficieDa = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFiltroSuperficieA = New System.Windows.Forms.MaskedTextBox()
        Me.chkFiltroSupCatastaleVuota = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtFiltroSuperficieTaresDa = New System.Windows.Forms.MaskedTextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtFiltroSuperficieTaresA = New System.Windows.Forms.MaskedTextBox()
        Me.chkFiltroSupTaresVuota = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbFiltroIncrociaDocfa = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbFiltroIncrociaPlanimetrie = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cmbFiltroDiffMagg80Perc = New System.Windows.Forms.ComboBox()
        Me.chkRimuoviDoppioni = New System.Windows.Forms.CheckBox()
        Me.btnFabbricatiCerca = New System.Windows.Forms.Button()
        Me.btnSvuotaFiltriFabbricati = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNumeroFabbricati = New System.Windows.Forms.Label()
        Me.pnlCaricamento = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.grdFabbricati = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.grdFabbricatiDatiMetrici = New System.Windows.Forms.DataGridView()
        Me.lblNumeroFabbricatiDatiMetrici = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.grdFabbricatiSoggetti = New System.Windows.Forms.DataGridView()
        Me.lblNumeroFabbricatoIntestatari = New System.Windows.Forms.Label()
        Me.btnFabbricatoRiepilogo = New System.Windows.Forms.Button()
        Me.btnEsportaCSV = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.lblDocfaConnesso = New System.Windows.Forms.Label()
        Me.lblDocfaNonConnesso = New System.Windows.Forms.Label()
        Me.btnChiudi = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtFiltroCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtFiltroDenominazione = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtFiltroNome = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtFiltroDataNascita = New LeggiDatiTares.cntMaskedDateTimePicker()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtFiltroComuneNascita = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbFiltroTipoPersona = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFiltroSoggettiFlusso = New System.Windows.Forms.MaskedTextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cmbFiltroSoggettiBancaDati = New System.Windows.Forms.ComboBox()
        Me.btnSoggettiCerca = New System.Windows.Forms.Button()
        Me.btnSvuotaFiltriSoggetti = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblNumeroSoggetti = New System.Windows.Forms.Label()
        Me.grdSoggetti = New System.Windows.Forms.DataGridView()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.grdSoggettiFabbricati = New System.Windows.Forms.DataGridView()
        Me.lblNumeroFabbricatiSoggetti = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.grdSoggettiFabbricatiDatiMetrici = New System.Windows.Forms.DataGridView()
        Me.lblNumeroSoggettiFabbricatiDatiMetrici = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.grdSoggettiFabbricatiSoggetti = New System.Windows.Forms.DataGridView()
        Me.lblNumeroSoggettiFabbricatiSoggetti = New System.Windows.Forms.Label()
        Me.btnRiepilogoDatiSoggetto = New System.Windows.Forms.Button()
        Me.btnEsportCSVSoggetti = New System.Windows.Forms.Button()
        Me.btnChiudi2 = New System.Windows.Forms.Button()
        Me.ctxMenuFabbricatiSoggetti = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsitmApriRicercaIncrociataBraredex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFabbricatiSoggettiCruscottoAccertamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxMenuSoggetti = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsitmSoggettiApriRicercaIncrociataBraredex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSoggettiCruscottoAccertamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxMenuSoggettiCointestatari = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsitmSoggettiCointestatariApriRicercaIncrociataBraredex = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFabbricatiSoggettiCointestatariCruscottoAccertamento = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.bckCercaFabbricati = New System.ComponentModel.BackgroundWorker()
        Me.tabRicerca.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlCaricamento.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFabbricati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdFabbricatiDatiMetrici, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdFabbricatiSoggetti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.grdSoggetti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdSoggettiFabbricati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdSoggettiFabbricatiDatiMetrici, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSoggettiFabbricatiSoggetti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxMenuFabbricatiSoggetti.SuspendLayout()
        Me.ctxMenuSoggetti.SuspendLayout()
        Me.ctxMenuSoggettiCointestatari.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabRicerca
        '
        Me.tabRicerca.Controls.Add(Me.TabPage1)
        Me.tabRicerca.Controls.Add(Me.TabPage2)
        Me.tabRicerca.Location = New System.Drawing.Point(6, 6)
        Me.tabRicerca.Name = "tabRicerca"
        Me.tabRicerca.SelectedIndex = 0
        Me.tabRicerca.Size = New System.Drawing.Size(1188, 788)
        Me.tabRicerca.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.lblNumeroFabbricati)
        Me.TabPage1.Controls.Add(Me.pnlCaricamento)
        Me.TabPage1.Controls.Add(Me.grdFabbricati)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.btnFabbricatoRiepilogo)
        Me.TabPage1.Controls.Add(Me.btnEsportaCSV)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.PictureBox10)
        Me.TabPage1.Controls.Add(Me.lblDocfaConnesso)
        Me.TabPage1.Controls.Add(Me.lblDocfaNonConnesso)
        Me.TabPage1.Controls.Add(Me.btnChiudi)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1180, 762)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Ricerca fabbricati"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.Label28)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.lblNumeroSoggetti)
        Me.TabPage2.Controls.Add(Me.grdSoggetti)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.btnRiepilogoDatiSoggetto)
        Me.TabPage2.Controls.Add(Me.btnEsportCSVSoggetti)
        Me.TabPage2.Controls.Add(Me.btnChiudi2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1180, 762)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Ricerca soggetti"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label34)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtFiltroSezione)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtFiltroFoglio)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtFiltroNumero)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.txtFiltroDenominatore)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtFiltroSubalterno)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtFiltroIndirizzo)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.cmbFiltroCategoria)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.cmbFiltroRaggruppamentiCategoria)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtFiltroFabbricatiFlusso)
        Me.Panel1.Controls.Add(Me.Label35)
        Me.Panel1.Controls.Add(Me.cmbFiltroFabbricatiBancaDati)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtFiltroSuperficieDa)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtFiltroSuperficieA)
        Me.Panel1.Controls.Add(Me.chkFiltroSupCatastaleVuota)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.txtFiltroSuperficieTaresDa)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.txtFiltroSuperficieTaresA)
        Me.Panel1.Controls.Add(Me.chkFiltroSupTaresVuota)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.cmbFiltroIncrociaDocfa)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.cmbFiltroIncrociaPlanimetrie)
        Me.Panel1.Controls.Add(Me.Label37)
        Me.Panel1.Controls.Add(Me.cmbFiltroDiffMagg80Perc)
        Me.Panel1.Controls.Add(Me.chkRimuoviDoppioni)
        Me.Panel1.Controls.Add(Me.btnFabbricatiCerca)
        Me.Panel1.Controls.Add(Me.btnSvuotaFiltriFabbricati)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1174, 118)
        Me.Panel1.TabIndex = 0
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Blue
        Me.Label34.Location = New System.Drawing.Point(5, 2)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(201, 15)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "FILTRI RICERCA FABBRICATI"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Sezione"
        '
        'txtFiltroSezione
        '
        Me.txtFiltroSezione.Location = New System.Drawing.Point(8, 38)
        Me.txtFiltroSezione.Name = "txtFiltroSezione"
        Me.txtFiltroSezione.Size = New System.Drawing.Size(50, 20)
        Me.txtFiltroSezione.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(64, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Foglio"
        '
        'txtFiltroFoglio
        '
        Me.txtFiltroFoglio.Location = New System.Drawing.Point(64, 38)
        Me.txtFiltroFoglio.Name = "txtFiltroFoglio"
        Me.txtFiltroFoglio.Size = New System.Drawing.Size(50, 20)
        Me.txtFiltroFoglio.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(120, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Numero"
        '
        'txtFiltroNumero
        '
        Me.txtFiltroNumero.Location = New System.Drawing.Point(120, 38)
        Me.txtFiltroNumero.Name = "txtFiltroNumero"
        Me.txtFiltroNumero.Size = New System.Drawing.Size(60, 20)
        Me.txtFiltroNumero.TabIndex = 6
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(186, 22)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(39, 13)
        Me.Label18.TabIndex = 7
        Me.Label18.Text = "Denom."
        '
        'txtFiltroDenominatore
        '
        Me.txtFiltroDenominatore.Location = New System.Drawing.Point(186, 38)
        Me.txtFiltroDenominatore.Name = "txtFiltroDenominatore"
        Me.txtFiltroDenominatore.Size = New System.Drawing.Size(60, 20)
        Me.txtFiltroDenominatore.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(252, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Subalterno"
        '
        'txtFiltroSubalterno
        '
        Me.txtFiltroSubalterno.Location = New System.Drawing.Point(252, 38)
        Me.txtFiltroSubalterno.Name = "txtFiltroSubalterno"
        Me.txtFiltroSubalterno.Size = New System.Drawing.Size(60, 20)
        Me.txtFiltroSubalterno.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(318, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Indirizzo"
        '
        'txtFiltroIndirizzo
        '
        Me.txtFiltroIndirizzo.Location = New System.Drawing.Point(318, 38)
        Me.txtFiltroIndirizzo.Name = "txtFiltroIndirizzo"
        Me.txtFiltroIndirizzo.Size = New System.Drawing.Size(210, 20)
        Me.txtFiltroIndirizzo.TabIndex = 12
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(534, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 13)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Categoria"
        '
        'cmbFiltroCategoria
        '
        Me.cmbFiltroCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroCategoria.FormattingEnabled = True
        Me.cmbFiltroCategoria.Location = New System.Drawing.Point(534, 38)
        Me.cmbFiltroCategoria.Name = "cmbFiltroCategoria"
        Me.cmbFiltroCategoria.Size = New System.Drawing.Size(220, 21)
        Me.cmbFiltroCategoria.TabIndex = 14
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(760, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(132, 13)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Raggruppamento categorie"
        '
        'cmbFiltroRaggruppamentiCategoria
        '
        Me.cmbFiltroRaggruppamentiCategoria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroRaggruppamentiCategoria.FormattingEnabled = True
        Me.cmbFiltroRaggruppamentiCategoria.Location = New System.Drawing.Point(760, 38)
        Me.cmbFiltroRaggruppamentiCategoria.Name = "cmbFiltroRaggruppamentiCategoria"
        Me.cmbFiltroRaggruppamentiCategoria.Size = New System.Drawing.Size(180, 21)
        Me.cmbFiltroRaggruppamentiCategoria.TabIndex = 16
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(946, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 13)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Flusso"
        '
        'txtFiltroFabbricatiFlusso
        '
        Me.txtFiltroFabbricatiFlusso.Location = New System.Drawing.Point(946, 38)
        Me.txtFiltroFabbricatiFlusso.Mask = "99999"
        Me.txtFiltroFabbricatiFlusso.Name = "txtFiltroFabbricatiFlusso"
        Me.txtFiltroFabbricatiFlusso.Size = New System.Drawing.Size(60, 20)
        Me.txtFiltroFabbricatiFlusso.TabIndex = 18
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(1012, 22)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(59, 13)
        Me.Label35.TabIndex = 19
        Me.Label35.Text = "Banca dati"
        '
        'cmbFiltroFabbricatiBancaDati
        '
        Me.cmbFiltroFabbricatiBancaDati.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroFabbricatiBancaDati.FormattingEnabled = True
        Me.cmbFiltroFabbricatiBancaDati.Location = New System.Drawing.Point(1012, 38)
        Me.cmbFiltroFabbricatiBancaDati.Name = "cmbFiltroFabbricatiBancaDati"
        Me.cmbFiltroFabbricatiBancaDati.Size = New System.Drawing.Size(150, 21)
        Me.cmbFiltroFabbricatiBancaDati.TabIndex = 20
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 66)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Sup. cat. da"
        '
        'txtFiltroSuperficieDa
        '
        Me.txtFiltroSuperficieDa.Location = New System.Drawing.Point(8, 82)
        Me.txtFiltroSuperficieDa.Mask = "99999"
        Me.txtFiltroSuperficieDa.Name = "txtFiltroSuperficieDa"
        Me.txtFiltroSuperficieDa.Size = New System.Drawing.Size(60, 20)
        Me.txtFiltroSuperficieDa.TabIndex = 22
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(76, 66)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "a"
        '
        'txtFiltroSuperficieA
        '
        Me.txtFiltroSuperficieA.Location = New System.Drawing.Point(76, 82)
        Me.txtFiltroSuperficieA.Mask = "99999"
        Me.txtFiltroSuperficieA.Name = "txtFiltroSuperficieA"
        Me.txtFiltroSuperficieA.Size = New System.Drawing.Size(60, 20)
        Me.txtFiltroSuperficieA.TabIndex = 24
        '
        'chkFiltroSupCatastaleVuota
        '
        Me.chkFiltroSupCatastaleVuota.AutoSize = True
        Me.chkFiltroSupCatastaleVuota.Location = New System.Drawing.Point(142, 84)
        Me.chkFiltroSupCatastaleVuota.Name = "chkFiltroSupCatastaleVuota"
        Me.chkFiltroSupCatastaleVuota.Size = New System.Drawing.Size(104, 17)
        Me.chkFiltroSupCatastaleVuota.TabIndex = 25
        Me.chkFiltroSupCatastaleVuota.Text = "Sup. cat. vuota"
        Me.chkFiltroSupCatastaleVuota.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(264, 66)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(79, 13)
        Me.Label30.TabIndex = 26
        Me.Label30.Text = "Sup. TARES da"
        '
        'txtFiltroSuperficieTaresDa
        '
        Me.txtFiltroSuperficieTaresDa.Location = New System.Drawing.Point(264, 82)
        Me.txtFiltroSuperficieTaresDa.Mask = "99999"
        Me.txtFiltroSuperficieTaresDa.Name = "txtFiltroSuperficieTaresDa"
        Me.txtFiltroSuperficieTaresDa.Size = New System.Drawing.Size(60, 20)
        Me.txtFiltroSuperficieTaresDa.TabIndex = 27
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(350, 66)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(13, 13)
        Me.Label31.TabIndex = 28
        Me.Label31.Text = "a"
        '
        'txtFiltroSuperficieTaresA
        '
        Me.txtFiltroSuperficieTaresA.Location = New System.Drawing.Point(350, 82)
        Me.txtFiltroSuperficieTaresA.Mask = "99999"
        Me.txtFiltroSuperficieTaresA.Name = "txtFiltroSuperficieTaresA"
        Me.txtFiltroSuperficieTaresA.Size = New System.Drawing.Size(60, 20)
        Me.txtFiltroSuperficieTaresA.TabIndex = 29
        '
        'chkFiltroSupTaresVuota
        '
        Me.chkFiltroSupTaresVuota.AutoSize = True
        Me.chkFiltroSupTaresVuota.Location = New System.Drawing.Point(416, 84)
        Me.chkFiltroSupTaresVuota.Name = "chkFiltroSupTaresVuota"
        Me.chkFiltroSupTaresVuota.Size = New System.Drawing.Size(112, 17)
        Me.chkFiltroSupTaresVuota.TabIndex = 30
        Me.chkFiltroSupTaresVuota.Text = "Sup. TARES vuota"
        Me.chkFiltroSupTaresVuota.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(548, 66)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(81, 13)
        Me.Label20.TabIndex = 31
        Me.Label20.Text = "Incrocio DOCFA"
        '
        'cmbFiltroIncrociaDocfa
        '
        Me.cmbFiltroIncrociaDocfa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroIncrociaDocfa.FormattingEnabled = True
        Me.cmbFiltroIncrociaDocfa.Items.AddRange(New Object() {"Tutti", "Solo con DOCFA", "Senza DOCFA"})
        Me.cmbFiltroIncrociaDocfa.Location = New System.Drawing.Point(548, 82)
        Me.cmbFiltroIncrociaDocfa.Name = "cmbFiltroIncrociaDocfa"
        Me.cmbFiltroIncrociaDocfa.Size = New System.Drawing.Size(115, 21)
        Me.cmbFiltroIncrociaDocfa.TabIndex = 32
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(669, 66)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(103, 13)
        Me.Label23.TabIndex = 33
        Me.Label23.Text = "Incrocio planimetrie"
        '
        'cmbFiltroIncrociaPlanimetrie
        '
        Me.cmbFiltroIncrociaPlanimetrie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroIncrociaPlanimetrie.FormattingEnabled = True
        Me.cmbFiltroIncrociaPlanimetrie.Items.AddRange(New Object() {"Tutti", "Solo con planimetria", "Senza planimetria"})
        Me.cmbFiltroIncrociaPlanimetrie.Location = New System.Drawing.Point(669, 82)
        Me.cmbFiltroIncrociaPlanimetrie.Name = "cmbFiltroIncrociaPlanimetrie"
        Me.cmbFiltroIncrociaPlanimetrie.Size = New System.Drawing.Size(125, 21)
        Me.cmbFiltroIncrociaPlanimetrie.TabIndex = 34
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(800, 66)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(62, 13)
        Me.Label37.TabIndex = 35
        Me.Label37.Text = "Sup. > 80%"
        '
        'cmbFiltroDiffMagg80Perc
        '
        Me.cmbFiltroDiffMagg80Perc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroDiffMagg80Perc.FormattingEnabled = True
        Me.cmbFiltroDiffMagg80Perc.Items.AddRange(New Object() {"", "S", "N"})
        Me.cmbFiltroDiffMagg80Perc.Location = New System.Drawing.Point(800, 82)
        Me.cmbFiltroDiffMagg80Perc.Name = "cmbFiltroDiffMagg80Perc"
        Me.cmbFiltroDiffMagg80Perc.Size = New System.Drawing.Size(55, 21)
        Me.cmbFiltroDiffMagg80Perc.TabIndex = 36
        '
        'chkRimuoviDoppioni
        '
        Me.chkRimuoviDoppioni.AutoSize = True
        Me.chkRimuoviDoppioni.Checked = True
        Me.chkRimuoviDoppioni.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRimuoviDoppioni.Location = New System.Drawing.Point(862, 84)
        Me.chkRimuoviDoppioni.Name = "chkRimuoviDoppioni"
        Me.chkRimuoviDoppioni.Size = New System.Drawing.Size(108, 17)
        Me.chkRimuoviDoppioni.TabIndex = 37
        Me.chkRimuoviDoppioni.Text = "Rimuovi doppioni"
        Me.chkRimuoviDoppioni.UseVisualStyleBackColor = True
        '
        'btnFabbricatiCerca
        '
        Me.btnFabbricatiCerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFabbricatiCerca.Location = New System.Drawing.Point(988, 76)
        Me.btnFabbricatiCerca.Name = "btnFabbricatiCerca"
        Me.btnFabbricatiCerca.Size = New System.Drawing.Size(80, 30)
        Me.btnFabbricatiCerca.TabIndex = 38
        Me.btnFabbricatiCerca.Text = "CERCA"
        Me.btnFabbricatiCerca.UseVisualStyleBackColor = True
        '
        'btnSvuotaFiltriFabbricati
        '
        Me.btnSvuotaFiltriFabbricati.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSvuotaFiltriFabbricati.Location = New System.Drawing.Point(1074, 76)
        Me.btnSvuotaFiltriFabbricati.Name = "btnSvuotaFiltriFabbricati"
        Me.btnSvuotaFiltriFabbricati.Size = New System.Drawing.Size(95, 30)
        Me.btnSvuotaFiltriFabbricati.TabIndex = 39
        Me.btnSvuotaFiltriFabbricati.Text = "SVUOTA FILTRI"
        Me.ToolTip1.SetToolTip(Me.btnSvuotaFiltriFabbricati, "Svuota i filtri di ricerca dei fabbricati")
        Me.btnSvuotaFiltriFabbricati.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(3, 126)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ELENCO FABBRICATI"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(170, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(380, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Doppio click o INVIO su un fabbricato per visualizzarne ambienti e intestatari"
        '
        'lblNumeroFabbricati
        '
        Me.lblNumeroFabbricati.AutoSize = True
        Me.lblNumeroFabbricati.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroFabbricati.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNumeroFabbricati.Location = New System.Drawing.Point(900, 128)
        Me.lblNumeroFabbricati.Name = "lblNumeroFabbricati"
        Me.lblNumeroFabbricati.Size = New System.Drawing.Size(166, 13)
        Me.lblNumeroFabbricati.TabIndex = 3
        Me.lblNumeroFabbricati.Text = "0 fabbricati visualizzati"
        '
        'pnlCaricamento
        '
        Me.pnlCaricamento.Controls.Add(Me.PictureBox1)
        Me.pnlCaricamento.Controls.Add(Me.Label52)
        Me.pnlCaricamento.BackColor = System.Drawing.Color.White
        Me.pnlCaricamento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCaricamento.Location = New System.Drawing.Point(440, 250)
        Me.pnlCaricamento.Name = "pnlCaricamento"
        Me.pnlCaricamento.Size = New System.Drawing.Size(300, 80)
        Me.pnlCaricamento.TabIndex = 4
        Me.pnlCaricamento.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(20, 22)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.Blue
        Me.Label52.Location = New System.Drawing.Point(66, 32)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(194, 15)
        Me.Label52.TabIndex = 1
        Me.Label52.Text = "Caricamento in corso..."
        '
        'grdFabbricati
        '
        Me.grdFabbricati.AllowUserToAddRows = False
        Me.grdFabbricati.AllowUserToDeleteRows = False
        Me.grdFabbricati.AllowUserToResizeRows = False
        Me.grdFabbricati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFabbricati.Location = New System.Drawing.Point(3, 145)
        Me.grdFabbricati.MultiSelect = False
        Me.grdFabbricati.Name = "grdFabbricati"
        Me.grdFabbricati.ReadOnly = True
        Me.grdFabbricati.RowHeadersVisible = False
        Me.grdFabbricati.RowTemplate.Height = 20
        Me.grdFabbricati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFabbricati.Size = New System.Drawing.Size(1174, 290)
        Me.grdFabbricati.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.grdFabbricatiDatiMetrici)
        Me.GroupBox1.Controls.Add(Me.lblNumeroFabbricatiDatiMetrici)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 440)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(580, 270)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(9, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 15)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "AMBIENTI"
        '
        'grdFabbricatiDatiMetrici
        '
        Me.grdFabbricatiDatiMetrici.AllowUserToAddRows = False
        Me.grdFabbricatiDatiMetrici.AllowUserToDeleteRows = False
        Me.grdFabbricatiDatiMetrici.AllowUserToResizeRows = False
        Me.grdFabbricatiDatiMetrici.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFabbricatiDatiMetrici.Location = New System.Drawing.Point(6, 19)
        Me.grdFabbricatiDatiMetrici.MultiSelect = False
        Me.grdFabbricatiDatiMetrici.Name = "grdFabbricatiDatiMetrici"
        Me.grdFabbricatiDatiMetrici.ReadOnly = True
        Me.grdFabbricatiDatiMetrici.RowHeadersVisible = False
        Me.grdFabbricatiDatiMetrici.RowTemplate.Height = 20
        Me.grdFabbricatiDatiMetrici.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFabbricatiDatiMetrici.Size = New System.Drawing.Size(568, 222)
        Me.grdFabbricatiDatiMetrici.TabIndex = 1
        '
        'lblNumeroFabbricatiDatiMetrici
        '
        Me.lblNumeroFabbricatiDatiMetrici.AutoSize = True
        Me.lblNumeroFabbricatiDatiMetrici.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroFabbricatiDatiMetrici.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNumeroFabbricatiDatiMetrici.Location = New System.Drawing.Point(6, 248)
        Me.lblNumeroFabbricatiDatiMetrici.Name = "lblNumeroFabbricatiDatiMetrici"
        Me.lblNumeroFabbricatiDatiMetrici.Size = New System.Drawing.Size(168, 13)
        Me.lblNumeroFabbricatiDatiMetrici.TabIndex = 2
        Me.lblNumeroFabbricatiDatiMetrici.Text = "Selezionare un fabbricato"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.grdFabbricatiSoggetti)
        Me.GroupBox2.Controls.Add(Me.lblNumeroFabbricatoIntestatari)
        Me.GroupBox2.Location = New System.Drawing.Point(589, 440)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(588, 270)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Location = New System.Drawing.Point(9, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 15)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "INTESTATARI"
        '
        'grdFabbricatiSoggetti
        '
        Me.grdFabbricatiSoggetti.AllowUserToAddRows = False
        Me.grdFabbricatiSoggetti.AllowUserToDeleteRows = False
        Me.grdFabbricatiSoggetti.AllowUserToResizeRows = False
        Me.grdFabbricatiSoggetti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFabbricatiSoggetti.ContextMenuStrip = Me.ctxMenuFabbricatiSoggetti
        Me.grdFabbricatiSoggetti.Location = New System.Drawing.Point(6, 19)
        Me.grdFabbricatiSoggetti.MultiSelect = False
        Me.grdFabbricatiSoggetti.Name = "grdFabbricatiSoggetti"
        Me.grdFabbricatiSoggetti.ReadOnly = True
        Me.grdFabbricatiSoggetti.RowHeadersVisible = False
        Me.grdFabbricatiSoggetti.RowTemplate.Height = 20
        Me.grdFabbricatiSoggetti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFabbricatiSoggetti.Size = New System.Drawing.Size(576, 222)
        Me.grdFabbricatiSoggetti.TabIndex = 1
        '
        'lblNumeroFabbricatoIntestatari
        '
        Me.lblNumeroFabbricatoIntestatari.AutoSize = True
        Me.lblNumeroFabbricatoIntestatari.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroFabbricatoIntestatari.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNumeroFabbricatoIntestatari.Location = New System.Drawing.Point(6, 248)
        Me.lblNumeroFabbricatoIntestatari.Name = "lblNumeroFabbricatoIntestatari"
        Me.lblNumeroFabbricatoIntestatari.Size = New System.Drawing.Size(168, 13)
        Me.lblNumeroFabbricatoIntestatari.TabIndex = 2
        Me.lblNumeroFabbricatoIntestatari.Text = "Selezionare un fabbricato"
        '
        'btnFabbricatoRiepilogo
        '
        Me.btnFabbricatoRiepilogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFabbricatoRiepilogo.Location = New System.Drawing.Point(3, 716)
        Me.btnFabbricatoRiepilogo.Name = "btnFabbricatoRiepilogo"
        Me.btnFabbricatoRiepilogo.Size = New System.Drawing.Size(170, 30)
        Me.btnFabbricatoRiepilogo.TabIndex = 8
        Me.btnFabbricatoRiepilogo.Text = "RIEPILOGO FABBRICATO"
        Me.btnFabbricatoRiepilogo.UseVisualStyleBackColor = True
        '
        'btnEsportaCSV
        '
        Me.btnEsportaCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsportaCSV.Location = New System.Drawing.Point(179, 716)
        Me.btnEsportaCSV.Name = "btnEsportaCSV"
        Me.btnEsportaCSV.Size = New System.Drawing.Size(120, 30)
        Me.btnEsportaCSV.TabIndex = 9
        Me.btnEsportaCSV.Text = "ESPORTA CSV"
        Me.btnEsportaCSV.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(320, 725)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(112, 13)
        Me.Label29.TabIndex = 10
        Me.Label29.Text = "Collegamento DOCFA:"
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(456, 721)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox10.TabIndex = 11
        Me.PictureBox10.TabStop = False
        '
        'lblDocfaConnesso
        '
        Me.lblDocfaConnesso.AutoSize = True
        Me.lblDocfaConnesso.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocfaConnesso.ForeColor = System.Drawing.Color.Green
        Me.lblDocfaConnesso.Location = New System.Drawing.Point(482, 725)
        Me.lblDocfaConnesso.Name = "lblDocfaConnesso"
        Me.lblDocfaConnesso.Size = New System.Drawing.Size(74, 13)
        Me.lblDocfaConnesso.TabIndex = 12
        Me.lblDocfaConnesso.Text = "CONNESSO"
        '
        'lblDocfaNonConnesso
        '
        Me.lblDocfaNonConnesso.AutoSize = True
        Me.lblDocfaNonConnesso.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocfaNonConnesso.ForeColor = System.Drawing.Color.Red
        Me.lblDocfaNonConnesso.Location = New System.Drawing.Point(482, 725)
        Me.lblDocfaNonConnesso.Name = "lblDocfaNonConnesso"
        Me.lblDocfaNonConnesso.Size = New System.Drawing.Size(105, 13)
        Me.lblDocfaNonConnesso.TabIndex = 13
        Me.lblDocfaNonConnesso.Text = "NON CONNESSO"
        '
        'btnChiudi
        '
        Me.btnChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi.Location = New System.Drawing.Point(1093, 716)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi.TabIndex = 14
        Me.btnChiudi.Text = "CHIUDI"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.txtFiltroCodiceFiscale)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.txtFiltroDenominazione)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.txtFiltroNome)
        Me.Panel2.Controls.Add(Me.Label27)
        Me.Panel2.Controls.Add(Me.txtFiltroDataNascita)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.txtFiltroComuneNascita)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.cmbFiltroTipoPersona)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.txtFiltroSoggettiFlusso)
        Me.Panel2.Controls.Add(Me.Label36)
        Me.Panel2.Controls.Add(Me.cmbFiltroSoggettiBancaDati)
        Me.Panel2.Controls.Add(Me.btnSoggettiCerca)
        Me.Panel2.Controls.Add(Me.btnSvuotaFiltriSoggetti)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1174, 96)
        Me.Panel2.TabIndex = 0
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Location = New System.Drawing.Point(5, 2)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(187, 15)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "FILTRI RICERCA SOGGETTI"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 22)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(76, 13)
        Me.Label26.TabIndex = 1
        Me.Label26.Text = "Codice fiscale"
        '
        'txtFiltroCodiceFiscale
        '
        Me.txtFiltroCodiceFiscale.Location = New System.Drawing.Point(8, 38)
        Me.txtFiltroCodiceFiscale.Name = "txtFiltroCodiceFiscale"
        Me.txtFiltroCodiceFiscale.Size = New System.Drawing.Size(130, 20)
        Me.txtFiltroCodiceFiscale.TabIndex = 2
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(144, 22)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(131, 13)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "Cognome / Denominazione"
        '
        'txtFiltroDenominazione
        '
        Me.txtFiltroDenominazione.Location = New System.Drawing.Point(144, 38)
        Me.txtFiltroDenominazione.Name = "txtFiltroDenominazione"
        Me.txtFiltroDenominazione.Size = New System.Drawing.Size(200, 20)
        Me.txtFiltroDenominazione.TabIndex = 4
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(350, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(35, 13)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "Nome"
        '
        'txtFiltroNome
        '
        Me.txtFiltroNome.Location = New System.Drawing.Point(350, 38)
        Me.txtFiltroNome.Name = "txtFiltroNome"
        Me.txtFiltroNome.Size = New System.Drawing.Size(150, 20)
        Me.txtFiltroNome.TabIndex = 6
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(506, 22)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(67, 13)
        Me.Label27.TabIndex = 7
        Me.Label27.Text = "Data nascita"
        '
        'txtFiltroDataNascita
        '
        Me.txtFiltroDataNascita.Location = New System.Drawing.Point(500, 35)
        Me.txtFiltroDataNascita.Name = "txtFiltroDataNascita"
        Me.txtFiltroDataNascita.Size = New System.Drawing.Size(119, 27)
        Me.txtFiltroDataNascita.TabIndex = 8
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(625, 22)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(115, 13)
        Me.Label22.TabIndex = 9
        Me.Label22.Text = "Comune nascita / Sede"
        '
        'txtFiltroComuneNascita
        '
        Me.txtFiltroComuneNascita.Location = New System.Drawing.Point(625, 38)
        Me.txtFiltroComuneNascita.Name = "txtFiltroComuneNascita"
        Me.txtFiltroComuneNascita.Size = New System.Drawing.Size(160, 20)
        Me.txtFiltroComuneNascita.TabIndex = 10
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(791, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(69, 13)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "Tipo persona"
        '
        'cmbFiltroTipoPersona
        '
        Me.cmbFiltroTipoPersona.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroTipoPersona.FormattingEnabled = True
        Me.cmbFiltroTipoPersona.Items.AddRange(New Object() {"Tutti", "Persone fisiche", "Persone giuridiche"})
        Me.cmbFiltroTipoPersona.Location = New System.Drawing.Point(791, 38)
        Me.cmbFiltroTipoPersona.Name = "cmbFiltroTipoPersona"
        Me.cmbFiltroTipoPersona.Size = New System.Drawing.Size(140, 21)
        Me.cmbFiltroTipoPersona.TabIndex = 12
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(937, 22)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(36, 13)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "Flusso"
        '
        'txtFiltroSoggettiFlusso
        '
        Me.txtFiltroSoggettiFlusso.Location = New System.Drawing.Point(937, 38)
        Me.txtFiltroSoggettiFlusso.Name = "txtFiltroSoggettiFlusso"
        Me.txtFiltroSoggettiFlusso.Size = New System.Drawing.Size(60, 20)
        Me.txtFiltroSoggettiFlusso.TabIndex = 14
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(1003, 22)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(59, 13)
        Me.Label36.TabIndex = 15
        Me.Label36.Text = "Banca dati"
        '
        'cmbFiltroSoggettiBancaDati
        '
        Me.cmbFiltroSoggettiBancaDati.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFiltroSoggettiBancaDati.FormattingEnabled = True
        Me.cmbFiltroSoggettiBancaDati.Location = New System.Drawing.Point(1003, 38)
        Me.cmbFiltroSoggettiBancaDati.Name = "cmbFiltroSoggettiBancaDati"
        Me.cmbFiltroSoggettiBancaDati.Size = New System.Drawing.Size(163, 21)
        Me.cmbFiltroSoggettiBancaDati.TabIndex = 16
        '
        'btnSoggettiCerca
        '
        Me.btnSoggettiCerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSoggettiCerca.Location = New System.Drawing.Point(988, 62)
        Me.btnSoggettiCerca.Name = "btnSoggettiCerca"
        Me.btnSoggettiCerca.Size = New System.Drawing.Size(80, 30)
        Me.btnSoggettiCerca.TabIndex = 17
        Me.btnSoggettiCerca.Text = "CERCA"
        Me.btnSoggettiCerca.UseVisualStyleBackColor = True
        '
        'btnSvuotaFiltriSoggetti
        '
        Me.btnSvuotaFiltriSoggetti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSvuotaFiltriSoggetti.Location = New System.Drawing.Point(1074, 62)
        Me.btnSvuotaFiltriSoggetti.Name = "btnSvuotaFiltriSoggetti"
        Me.btnSvuotaFiltriSoggetti.Size = New System.Drawing.Size(95, 30)
        Me.btnSvuotaFiltriSoggetti.TabIndex = 18
        Me.btnSvuotaFiltriSoggetti.Text = "SVUOTA FILTRI"
        Me.ToolTip1.SetToolTip(Me.btnSvuotaFiltriSoggetti, "Svuota i filtri di ricerca dei soggetti")
        Me.btnSvuotaFiltriSoggetti.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(3, 104)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(136, 15)
        Me.Label28.TabIndex = 1
        Me.Label28.Text = "ELENCO SOGGETTI"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(170, 106)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(340, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Doppio click o INVIO su un soggetto per visualizzarne i fabbricati"
        '
        'lblNumeroSoggetti
        '
        Me.lblNumeroSoggetti.AutoSize = True
        Me.lblNumeroSoggetti.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroSoggetti.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNumeroSoggetti.Location = New System.Drawing.Point(900, 106)
        Me.lblNumeroSoggetti.Name = "lblNumeroSoggetti"
        Me.lblNumeroSoggetti.Size = New System.Drawing.Size(155, 13)
        Me.lblNumeroSoggetti.TabIndex = 3
        Me.lblNumeroSoggetti.Text = "0 soggetti visualizzati"
        '
        'grdSoggetti
        '
        Me.grdSoggetti.AllowUserToAddRows = False
        Me.grdSoggetti.AllowUserToDeleteRows = False
        Me.grdSoggetti.AllowUserToResizeRows = False
        Me.grdSoggetti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSoggetti.ContextMenuStrip = Me.ctxMenuSoggetti
        Me.grdSoggetti.Location = New System.Drawing.Point(3, 122)
        Me.grdSoggetti.MultiSelect = False
        Me.grdSoggetti.Name = "grdSoggetti"
        Me.grdSoggetti.ReadOnly = True
        Me.grdSoggetti.RowHeadersVisible = False
        Me.grdSoggetti.RowTemplate.Height = 20
        Me.grdSoggetti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSoggetti.Size = New System.Drawing.Size(1174, 190)
        Me.grdSoggetti.TabIndex = 4
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.grdSoggettiFabbricati)
        Me.GroupBox4.Controls.Add(Me.lblNumeroFabbricatiSoggetti)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 316)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(1174, 198)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Blue
        Me.Label32.Location = New System.Drawing.Point(9, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(197, 15)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "FABBRICATI DEL SOGGETTO"
        '
        'grdSoggettiFabbricati
        '
        Me.grdSoggettiFabbricati.AllowUserToAddRows = False
        Me.grdSoggettiFabbricati.AllowUserToDeleteRows = False
        Me.grdSoggettiFabbricati.AllowUserToResizeRows = False
        Me.grdSoggettiFabbricati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSoggettiFabbricati.Location = New System.Drawing.Point(6, 19)
        Me.grdSoggettiFabbricati.MultiSelect = False
        Me.grdSoggettiFabbricati.Name = "grdSoggettiFabbricati"
        Me.grdSoggettiFabbricati.ReadOnly = True
        Me.grdSoggettiFabbricati.RowHeadersVisible = False
        Me.grdSoggettiFabbricati.RowTemplate.Height = 20
        Me.grdSoggettiFabbricati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSoggettiFabbricati.Size = New System.Drawing.Size(1162, 152)
        Me.grdSoggettiFabbricati.TabIndex = 1
        '
        'lblNumeroFabbricatiSoggetti
        '
        Me.lblNumeroFabbricatiSoggetti.AutoSize = True
        Me.lblNumeroFabbricatiSoggetti.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroFabbricatiSoggetti.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNumeroFabbricatiSoggetti.Location = New System.Drawing.Point(6, 177)
        Me.lblNumeroFabbricatiSoggetti.Name = "lblNumeroFabbricatiSoggetti"
        Me.lblNumeroFabbricatiSoggetti.Size = New System.Drawing.Size(158, 13)
        Me.lblNumeroFabbricatiSoggetti.TabIndex = 2
        Me.lblNumeroFabbricatiSoggetti.Text = "Selezionare un soggetto"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.grdSoggettiFabbricatiDatiMetrici)
        Me.GroupBox3.Controls.Add(Me.lblNumeroSoggettiFabbricatiDatiMetrici)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.grdSoggettiFabbricatiSoggetti)
        Me.GroupBox3.Controls.Add(Me.lblNumeroSoggettiFabbricatiSoggetti)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 518)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1174, 194)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Blue
        Me.Label33.Location = New System.Drawing.Point(9, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(72, 15)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "AMBIENTI"
        '
        'grdSoggettiFabbricatiDatiMetrici
        '
        Me.grdSoggettiFabbricatiDatiMetrici.AllowUserToAddRows = False
        Me.grdSoggettiFabbricatiDatiMetrici.AllowUserToDeleteRows = False
        Me.grdSoggettiFabbricatiDatiMetrici.AllowUserToResizeRows = False
        Me.grdSoggettiFabbricatiDatiMetrici.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSoggettiFabbricatiDatiMetrici.Location = New System.Drawing.Point(6, 19)
        Me.grdSoggettiFabbricatiDatiMetrici.MultiSelect = False
        Me.grdSoggettiFabbricatiDatiMetrici.Name = "grdSoggettiFabbricatiDatiMetrici"
        Me.grdSoggettiFabbricatiDatiMetrici.ReadOnly = True
        Me.grdSoggettiFabbricatiDatiMetrici.RowHeadersVisible = False
        Me.grdSoggettiFabbricatiDatiMetrici.RowTemplate.Height = 20
        Me.grdSoggettiFabbricatiDatiMetrici.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSoggettiFabbricatiDatiMetrici.Size = New System.Drawing.Size(576, 150)
        Me.grdSoggettiFabbricatiDatiMetrici.TabIndex = 1
        '
        'lblNumeroSoggettiFabbricatiDatiMetrici
        '
        Me.lblNumeroSoggettiFabbricatiDatiMetrici.AutoSize = True
        Me.lblNumeroSoggettiFabbricatiDatiMetrici.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroSoggettiFabbricatiDatiMetrici.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNumeroSoggettiFabbricatiDatiMetrici.Location = New System.Drawing.Point(6, 174)
        Me.lblNumeroSoggettiFabbricatiDatiMetrici.Name = "lblNumeroSoggettiFabbricatiDatiMetrici"
        Me.lblNumeroSoggettiFabbricatiDatiMetrici.Size = New System.Drawing.Size(168, 13)
        Me.lblNumeroSoggettiFabbricatiDatiMetrici.TabIndex = 2
        Me.lblNumeroSoggettiFabbricatiDatiMetrici.Text = "Selezionare un fabbricato"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.Location = New System.Drawing.Point(595, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 15)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "INTESTATARI"
        '
        'grdSoggettiFabbricatiSoggetti
        '
        Me.grdSoggettiFabbricatiSoggetti.AllowUserToAddRows = False
        Me.grdSoggettiFabbricatiSoggetti.AllowUserToDeleteRows = False
        Me.grdSoggettiFabbricatiSoggetti.AllowUserToResizeRows = False
        Me.grdSoggettiFabbricatiSoggetti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSoggettiFabbricatiSoggetti.ContextMenuStrip = Me.ctxMenuSoggettiCointestatari
        Me.grdSoggettiFabbricatiSoggetti.Location = New System.Drawing.Point(592, 19)
        Me.grdSoggettiFabbricatiSoggetti.MultiSelect = False
        Me.grdSoggettiFabbricatiSoggetti.Name = "grdSoggettiFabbricatiSoggetti"
        Me.grdSoggettiFabbricatiSoggetti.ReadOnly = True
        Me.grdSoggettiFabbricatiSoggetti.RowHeadersVisible = False
        Me.grdSoggettiFabbricatiSoggetti.RowTemplate.Height = 20
        Me.grdSoggettiFabbricatiSoggetti.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSoggettiFabbricatiSoggetti.Size = New System.Drawing.Size(576, 150)
        Me.grdSoggettiFabbricatiSoggetti.TabIndex = 4
        '
        'lblNumeroSoggettiFabbricatiSoggetti
        '
        Me.lblNumeroSoggettiFabbricatiSoggetti.AutoSize = True
        Me.lblNumeroSoggettiFabbricatiSoggetti.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumeroSoggettiFabbricatiSoggetti.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblNumeroSoggettiFabbricatiSoggetti.Location = New System.Drawing.Point(592, 174)
        Me.lblNumeroSoggettiFabbricatiSoggetti.Name = "lblNumeroSoggettiFabbricatiSoggetti"
        Me.lblNumeroSoggettiFabbricatiSoggetti.Size = New System.Drawing.Size(168, 13)
        Me.lblNumeroSoggettiFabbricatiSoggetti.TabIndex = 5
        Me.lblNumeroSoggettiFabbricatiSoggetti.Text = "Selezionare un fabbricato"
        '
        'btnRiepilogoDatiSoggetto
        '
        Me.btnRiepilogoDatiSoggetto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRiepilogoDatiSoggetto.Location = New System.Drawing.Point(3, 716)
        Me.btnRiepilogoDatiSoggetto.Name = "btnRiepilogoDatiSoggetto"
        Me.btnRiepilogoDatiSoggetto.Size = New System.Drawing.Size(170, 30)
        Me.btnRiepilogoDatiSoggetto.TabIndex = 7
        Me.btnRiepilogoDatiSoggetto.Text = "RIEPILOGO SOGGETTO"
        Me.btnRiepilogoDatiSoggetto.UseVisualStyleBackColor = True
        '
        'btnEsportCSVSoggetti
        '
        Me.btnEsportCSVSoggetti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEsportCSVSoggetti.Location = New System.Drawing.Point(179, 716)
        Me.btnEsportCSVSoggetti.Name = "btnEsportCSVSoggetti"
        Me.btnEsportCSVSoggetti.Size = New System.Drawing.Size(120, 30)
        Me.btnEsportCSVSoggetti.TabIndex = 8
        Me.btnEsportCSVSoggetti.Text = "ESPORTA CSV"
        Me.btnEsportCSVSoggetti.UseVisualStyleBackColor = True
        '
        'btnChiudi2
        '
        Me.btnChiudi2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChiudi2.ForeColor = System.Drawing.Color.Red
        Me.btnChiudi2.Location = New System.Drawing.Point(1093, 716)
        Me.btnChiudi2.Name = "btnChiudi2"
        Me.btnChiudi2.Size = New System.Drawing.Size(84, 30)
        Me.btnChiudi2.TabIndex = 9
        Me.btnChiudi2.Text = "CHIUDI"
        Me.btnChiudi2.UseVisualStyleBackColor = True
        '
        'ctxMenuFabbricatiSoggetti
        '
        Me.ctxMenuFabbricatiSoggetti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsitmApriRicercaIncrociataBraredex, Me.mnuFabbricatiSoggettiCruscottoAccertamento})
        Me.ctxMenuFabbricatiSoggetti.Name = "ctxMenuFabbricatiSoggetti"
        Me.ctxMenuFabbricatiSoggetti.Size = New System.Drawing.Size(279, 48)
        '
        'tsitmApriRicercaIncrociataBraredex
        '
        Me.tsitmApriRicercaIncrociataBraredex.Name = "tsitmApriRicercaIncrociataBraredex"
        Me.tsitmApriRicercaIncrociataBraredex.Size = New System.Drawing.Size(278, 22)
        Me.tsitmApriRicercaIncrociataBraredex.Text = "Ricerca incrociata per codice fiscale"
        '
        'mnuFabbricatiSoggettiCruscottoAccertamento
        '
        Me.mnuFabbricatiSoggettiCruscottoAccertamento.Name = "mnuFabbricatiSoggettiCruscottoAccertamento"
        Me.mnuFabbricatiSoggettiCruscottoAccertamento.Size = New System.Drawing.Size(278, 22)
        Me.mnuFabbricatiSoggettiCruscottoAccertamento.Text = "Cruscotto accertamento"
        '
        'ctxMenuSoggetti
        '
        Me.ctxMenuSoggetti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsitmSoggettiApriRicercaIncrociataBraredex, Me.mnuSoggettiCruscottoAccertamento})
        Me.ctxMenuSoggetti.Name = "ctxMenuSoggetti"
        Me.ctxMenuSoggetti.Size = New System.Drawing.Size(279, 48)
        '
        'tsitmSoggettiApriRicercaIncrociataBraredex
        '
        Me.tsitmSoggettiApriRicercaIncrociataBraredex.Name = "tsitmSoggettiApriRicercaIncrociataBraredex"
        Me.tsitmSoggettiApriRicercaIncrociataBraredex.Size = New System.Drawing.Size(278, 22)
        Me.tsitmSoggettiApriRicercaIncrociataBraredex.Text = "Ricerca incrociata per codice fiscale"
        '
        'mnuSoggettiCruscottoAccertamento
        '
        Me.mnuSoggettiCruscottoAccertamento.Name = "mnuSoggettiCruscottoAccertamento"
        Me.mnuSoggettiCruscottoAccertamento.Size = New System.Drawing.Size(278, 22)
        Me.mnuSoggettiCruscottoAccertamento.Text = "Cruscotto accertamento"
        '
        'ctxMenuSoggettiCointestatari
        '
        Me.ctxMenuSoggettiCointestatari.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsitmSoggettiCointestatariApriRicercaIncrociataBraredex, Me.mnuFabbricatiSoggettiCointestatariCruscottoAccertamento})
        Me.ctxMenuSoggettiCointestatari.Name = "ctxMenuSoggettiCointestatari"
        Me.ctxMenuSoggettiCointestatari.Size = New System.Drawing.Size(279, 48)
        '
        'tsitmSoggettiCointestatariApriRicercaIncrociataBraredex
        '
        Me.tsitmSoggettiCointestatariApriRicercaIncrociataBraredex.Name = "tsitmSoggettiCointestatariApriRicercaIncrociataBraredex"
        Me.tsitmSoggettiCointestatariApriRicercaIncrociataBraredex.Size = New System.Drawing.Size(278, 22)
        Me.tsitmSoggettiCointestatariApriRicercaIncrociataBraredex.Text = "Ricerca incrociata per codice fiscale"
        '
        'mnuFabbricatiSoggettiCointestatariCruscottoAccertamento
        '
        Me.mnuFabbricatiSoggettiCointestatariCruscottoAccertamento.Name = "mnuFabbricatiSoggettiCointestatariCruscottoAccertamento"
        Me.mnuFabbricatiSoggettiCointestatariCruscottoAccertamento.Size = New System.Drawing.Size(278, 22)
        Me.mnuFabbricatiSoggettiCointestatariCruscottoAccertamento.Text = "Cruscotto accertamento"
        '
        'frmEsploraTarsu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1200, 800)
        Me.Controls.Add(Me.tabRicerca)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEsploraTarsu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Esplora dati"
        Me.ctxMenuSoggettiCointestatari.ResumeLayout(False)
        Me.ctxMenuSoggetti.ResumeLayout(False)
        Me.ctxMenuFabbricatiSoggetti.ResumeLayout(False)
        CType(Me.grdSoggettiFabbricatiSoggetti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSoggettiFabbricatiDatiMetrici, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdSoggettiFabbricati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.grdSoggetti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFabbricatiSoggetti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdFabbricatiDatiMetrici, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdFabbricati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCaricamento.ResumeLayout(False)
        Me.pnlCaricamento.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.tabRicerca.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabRicerca As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroFoglio As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroSezione As System.Windows.Forms.TextBox
    Friend WithEvents lblNumeroFabbricati As System.Windows.Forms.Label
    Friend WithEvents grdFabbricati As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnFabbricatiCerca As System.Windows.Forms.Button
    Friend WithEvents grdFabbricatiSoggetti As System.Windows.Forms.DataGridView
    Friend WithEvents lblNumeroFabbricatoIntestatari As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroRaggruppamentiCategoria As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFiltroCategoria As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroSuperficieA As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtFiltroSuperficieDa As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtFiltroIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroSubalterno As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnSoggettiCerca As System.Windows.Forms.Button
    Friend WithEvents lblNumeroSoggetti As System.Windows.Forms.Label
    Friend WithEvents grdSoggetti As System.Windows.Forms.DataGridView
    Friend WithEvents txtFiltroComuneNascita As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNome As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroDenominazione As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroDataNascita As LeggiDatiTares.cntMaskedDateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroTipoPersona As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNumeroSoggettiFabbricatiSoggetti As System.Windows.Forms.Label
    Friend WithEvents grdSoggettiFabbricatiSoggetti As System.Windows.Forms.DataGridView
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents grdSoggettiFabbricati As System.Windows.Forms.DataGridView
    Friend WithEvents lblNumeroFabbricatiSoggetti As System.Windows.Forms.Label
    Friend WithEvents grdFabbricatiDatiMetrici As System.Windows.Forms.DataGridView
    Friend WithEvents grdSoggettiFabbricatiDatiMetrici As System.Windows.Forms.DataGridView
End Class
