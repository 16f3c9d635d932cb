' Declares the designer half of a form built on LeggiDatiTaresForm. It holds the form's labels,
' filter boxes, combo boxes, buttons, context menus and a background worker, all as WithEvents
' fields so that handler methods with Handles clauses can attach to their events. It also keeps
' one TarsuEsplora instance and two single-letter marker constants. The constructor calls
' InitializeComponent to build the controls, and Dispose releases the component container before
' handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEsploraTarsu
    Inherits LeggiDatiTaresForm

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field starts as Nothing until it is assigned. Assigning a new control to it
    ''' moves any Handles-based handlers onto that new instance.
    ''' </summary>
    Friend WithEvents lblNumeroSoggettiFabbricatiDatiMetrici As System.Windows.Forms.Label
    Friend WithEvents lblNumeroFabbricatiDatiMetrici As System.Windows.Forms.Label
    Friend WithEvents btnEsportaCSV As System.Windows.Forms.Button
    Friend WithEvents btnFabbricatoRiepilogo As System.Windows.Forms.Button
    Friend WithEvents btnRiepilogoDatiSoggetto As System.Windows.Forms.Button
    Friend WithEvents btnChiudi2 As System.Windows.Forms.Button
    Friend WithEvents btnEsportCSVSoggetti As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroFabbricatiFlusso As System.Windows.Forms.MaskedTextBox
    Friend WithEvents pnlCaricamento As System.Windows.Forms.Panel
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroSoggettiFlusso As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtFiltroDenominatore As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblDocfaConnesso As System.Windows.Forms.Label
    Friend WithEvents lblDocfaNonConnesso As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents chkRimuoviDoppioni As System.Windows.Forms.CheckBox
    Friend WithEvents ctxMenuFabbricatiSoggetti As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsitmApriRicercaIncrociataGepra As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenuSoggetti As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsitmSoggettiApriRicercaIncrociataGepra As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSvuotaFiltriFabbricati As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnSvuotaFiltriSoggetti As System.Windows.Forms.Button
    Friend WithEvents chkFiltroSupCatastaleVuota As System.Windows.Forms.CheckBox
    Friend WithEvents ctxMenuSoggettiCointestatari As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsitmSoggettiCointestatariApriRicercaIncrociataGepra As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbFiltroIncrociaPlanimetrie As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroIncrociaDocfa As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroSuperficieTaresA As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtFiltroSuperficieTaresDa As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents chkFiltroSupTaresVuota As System.Windows.Forms.CheckBox
    Friend WithEvents cmbFiltroFabbricatiBancaDati As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents cmbFiltroSoggettiBancaDati As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents mnuFabbricatiSoggettiCruscottoAccertamento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFabbricatiSoggettiCointestatariCruscottoAccertamento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSoggettiCruscottoAccertamento As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The DoWork handler of a BackgroundWorker runs on a pool thread, not the UI thread. In
    ''' Windows Forms, ProgressChanged and RunWorkerCompleted are raised back on the UI thread that
    ''' called RunWorkerAsync.
    ''' </summary>
    Friend WithEvents bckCercaFabbricati As System.ComponentModel.BackgroundWorker
    Friend WithEvents cmbFiltroDiffMagg80Perc As System.Windows.Forms.ComboBox
    Friend WithEvents Label37 As System.Windows.Forms.Label

#Region "Membri privati"
    ''' <summary>
    ''' This is created by the field initializer, before the constructor body runs, so each form
    ''' instance has its own TarsuEsplora from the start.
    ''' </summary>
    Private mgrEsplora As New TarsuEsplora

    ''' <summary>
    ''' It holds the same "S" as TESTO_PLANIMETRIA_PRESENTE, but it is a separate constant, so
    ''' changing one value leaves comparisons that use the other unchanged.
    ''' </summary>
    Private Const TESTO_DOCFA_PRESENTE As String = "S"

    Private Const TESTO_PLANIMETRIA_PRESENTE As String = "S"

#End Region

    ''' <summary>
    ''' InitializeComponent must run before any control field is read. Until then every WithEvents
    ''' field here is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures that the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' When disposing is False the call comes from the finalizer, and managed components
            ' are skipped. components is also Nothing when no container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through lets the base form decide which of its own resources to
            ' release in each case.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
