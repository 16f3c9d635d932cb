' Handles the commands of the exploration form: printing a summary of the selected subject,
' exporting the subject grid to CSV, opening DOCFA or floor-plan detail dialogs from building-grid
' cells, and resetting the filter fields. Three grid context menus work in two steps. Opening
' hit-tests the mouse position and stores the right-clicked row in the menu's Tag. ItemClicked
' then reads that Tag, builds a LicenseManager.ProductLink.Azione with a command and positional
' parameters, and sends it with SendAction using the Sicurezza credentials. ItemClicked therefore
' relies on Opening having run first. The Accertamento requests also read the row currently
' selected in a building grid, so the result depends on two selections at once.
Partial Public Class frmEsploraTarsu
    Inherits LeggiDatiTaresForm

    ''' <summary>
    ''' Menu items whose Name is matched in the ItemClicked handlers to choose the
    ''' RicercaIncrociata_CF command for each of the three context menus.
    ''' </summary>
    Friend WithEvents tsitmApriRicercaIncrociataBraredex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsitmSoggettiApriRicercaIncrociataBraredex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsitmSoggettiCointestatariApriRicercaIncrociataBraredex As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Sends the first selected subject row to mgrEsplora.SoggettoStampaDettaglio. The returned
    ''' file name becomes the print form's NomeFile. FlagGiuridica is turned into a Boolean by text
    ''' comparison, so "1" gives True and any other text, such as "0" or an empty cell, gives False.
    ''' </summary>
    Private Sub btnRiepilogoDatiSoggetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRiepilogoDatiSoggetto.Click

        If grdSoggetti.SelectedRows.Count > 0 Then

            Using frmStampa As New frmStampaGriglie()
                frmStampa.NomeFile = mgrEsplora.SoggettoStampaDettaglio(grdSoggetti.SelectedRows(0).Cells("FlagGiuridica").Value.ToString() = "1", _
                                                    grdSoggetti.SelectedRows(0).Cells("CF").Value.ToString(), _
                                                    grdSoggetti.SelectedRows(0).Cells("Denominazione").Value.ToString(), _
                                                    grdSoggetti.SelectedRows(0).Cells("Nome").Value.ToString(), _
                                                    grdSoggetti.SelectedRows(0).Cells("CodiceSesso").Value.ToString(), _
                                                    grdSoggetti.SelectedRows(0).Cells("DataNascita").Value.ToString(), _
                                                    grdSoggetti.SelectedRows(0).Cells("CodiceComune").Value.ToString())
                ' The document is prepared before ShowDialog, so the dialog opens with it already
                ' loaded. The Using block disposes the form once the modal dialog is closed.
                frmStampa.VisualizzaDocumento()
                frmStampa.ShowDialog()
            End Using

        Else
            MessageBox.Show("Selezionare un soggetto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    Private Sub btnEsportCSVSoggetti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsportCSVSoggetti.Click

        ' A grid with no DataSource means no search has loaded data yet. When it is set, it must
        ' be a DataTable, because CType throws InvalidCastException for any other source type.
        If grdSoggetti.DataSource IsNot Nothing Then
            Using frmExportCSV As New frmEsportCSV()
                ' Hands the grid's own table to the export dialog, and TipoEsportDati tells it
                ' that the rows are subjects.
                frmExportCSV.DatiExport = CType(grdSoggetti.DataSource, DataTable)
                frmExportCSV.TipoEsportDati = frmEsportCSV.TipoEsport.Soggetti
                frmExportCSV.ShowDialog()
            End Using
        Else
            MessageBox.Show("Fare click sul pulsante Cerca per caricare i dati da esportare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub


    Private Sub grdFabbricati_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdFabbricati.Sorted

        ' Both helpers receive the grid that raised the event, so the same two routines serve
        ' grdFabbricati and grdSoggettiFabbricati after a sort.
        SettaPulsanteDocfa(DirectCast(sender, DataGridView))
        SettaPulsantePlanimetrie(DirectCast(sender, DataGridView))

    End Sub

    Private Sub grdSoggettiFabbricati_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSoggettiFabbricati.Sorted

        SettaPulsanteDocfa(DirectCast(sender, DataGridView))
        SettaPulsantePlanimetrie(DirectCast(sender, DataGridView))

    End Sub

    ''' <summary>
    ''' RowIndex -1 is the column header row, so header clicks are ignored. Each block first checks
    ''' that its column exists by name, because Columns(name) returns Nothing when the grid lacks
    ''' it. The two column indexes differ, so at most one dialog opens per click.
    ''' </summary>
    Private Sub grdFabbricati_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdFabbricati.CellClick

        '-----------------------------------------------------------------------
        'carica il form DOCFA di dettaglio
        '-----------------------------------------------------------------------
        If grdFabbricati.Columns("IncrociaDocfa") IsNot Nothing And e.RowIndex <> -1 Then

            If e.ColumnIndex = grdFabbricati.Columns("IncrociaDocfa").Index Then

                ' The cell text is read from SelectedRows(0) rather than from e.RowIndex, so this
                ' relies on the click having selected the clicked row. The dialog opens only when
                ' the text equals TESTO_DOCFA_PRESENTE.
                If grdFabbricati.SelectedRows(0).Cells("IncrociaDocfa").Value.ToString() = TESTO_DOCFA_PRESENTE Then

                    Dim frmDocfaDettaglio As New frmDocfa()

                    With frmDocfaDettaglio

                        ' Copies the five cadastral key values of the row (SezUrb, Foglio, Numero,
                        ' Denominatore, Sub) into the detail form's labels before showing it
                        ' modally.
                        .lblSezione.Text = grdFabbricati.SelectedRows(0).Cells("SezUrb").Value.ToString()
                        .lblFoglio.Text = grdFabbricati.SelectedRows(0).Cells("Foglio").Value.ToString()
                        .lblNumero.Text = grdFabbricati.SelectedRows(0).Cells("Numero").Value.ToString()
                        .lblDenominatore.Text = grdFabbricati.SelectedRows(0).Cells("Denominatore").Value.ToString()
                        .lblSubalterno.Text = grdFabbricati.SelectedRows(0).Cells("Sub").Value.ToString()
                        .ShowDialog()

                    End With

                End If

            End If

        End If

        '-----------------------------------------------------------------------
        'carica il form PLANIMETRIE di dettaglio
        '-----------------------------------------------------------------------
        If grdFabbricati.Columns("IncrociaPlanimetria") IsNot Nothing And e.RowIndex <> -1 Then

            If e.ColumnIndex = grdFabbricati.Columns("IncrociaPlanimetria").Index Then

                ' Same rule as the DOCFA block: the planimetry dialog opens only when the selected
                ' row's IncrociaPlanimetria text equals TESTO_PLANIMETRIA_PRESENTE.
                If grdFabbricati.SelectedRows(0).Cells("IncrociaPlanimetria").Value.ToString() = TESTO_PLANIMETRIA_PRESENTE Then

                    Dim frmPlanimetrieDettaglio As New frmPlanimetrie()
                    With frmPlanimetrieDettaglio

                        .lblSezione.Text = grdFabbricati.SelectedRows(0).Cells("SezUrb").Value.ToString()
                        .lblFoglio.Text = grdFabbricati.SelectedRows(0).Cells("Foglio").Value.ToString()
                        .lblNumero.Text = grdFabbricati.SelectedRows(0).Cells("Numero").Value.ToString()
                        .lblDenominatore.Text = grdFabbricati.SelectedRows(0).Cells("Denominatore").Value.ToString()
                        .lblSubalterno.Text = grdFabbricati.SelectedRows(0).Cells("Sub").Value.ToString()
                        .ShowDialog()

                    End With

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same column, header-row and marker-text checks as grdFabbricati_CellClick, applied to
    ''' grdSoggettiFabbricati. Both grids therefore open identical DOCFA and planimetry dialogs from
    ''' the same five key columns.
    ''' </summary>
    Private Sub grdSoggettiFabbricati_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSoggettiFabbricati.CellClick

        '-----------------------------------------------------------------------
        'carica il form DOCFA di dettaglio
        '-----------------------------------------------------------------------
        If grdSoggettiFabbricati.Columns("IncrociaDocfa") IsNot Nothing And e.RowIndex <> -1 Then

            If e.ColumnIndex = grdSoggettiFabbricati.Columns("IncrociaDocfa").Index Then

                If grdSoggettiFabbricati.SelectedRows(0).Cells("IncrociaDocfa").Value.ToString() = TESTO_DOCFA_PRESENTE Then

                    Dim frmDocfaDettaglio As New frmDocfa()

                    With frmDocfaDettaglio

                        .lblSezione.Text = grdSoggettiFabbricati.SelectedRows(0).Cells("SezUrb").Value.ToString()
                        .lblFoglio.Text = grdSoggettiFabbricati.SelectedRows(0).Cells("Foglio").Value.ToString()
                        .lblNumero.Text = grdSoggettiFabbricati.SelectedRows(0).Cells("Numero").Value.ToString()
                        .lblDenominatore.Text = grdSoggettiFabbricati.SelectedRows(0).Cells("Denominatore").Value.ToString()
                        .lblSubalterno.Text = grdSoggettiFabbricati.SelectedRows(0).Cells("Sub").Value.ToString()
                        .ShowDialog()

                    End With

                End If

            End If
        End If

        '-----------------------------------------------------------------------
        'carica il form PLANIMETRIE di dettaglio
        '-----------------------------------------------------------------------
        If grdSoggettiFabbricati.Columns("IncrociaPlanimetria") IsNot Nothing And e.RowIndex <> -1 Then

            If e.ColumnIndex = grdSoggettiFabbricati.Columns("IncrociaPlanimetria").Index Then

                If grdSoggettiFabbricati.SelectedRows(0).Cells("IncrociaPlanimetria").Value.ToString() = TESTO_PLANIMETRIA_PRESENTE Then

                    Dim frmPlanimetrieDettaglio As New frmPlanimetrie()
                    With frmPlanimetrieDettaglio

                        .lblSezione.Text = grdSoggettiFabbricati.SelectedRows(0).Cells("SezUrb").Value.ToString()
                        .lblFoglio.Text = grdSoggettiFabbricati.SelectedRows(0).Cells("Foglio").Value.ToString()
                        .lblNumero.Text = grdSoggettiFabbricati.SelectedRows(0).Cells("Numero").Value.ToString()
                        .lblDenominatore.Text = grdSoggettiFabbricati.SelectedRows(0).Cells("Denominatore").Value.ToString()
                        .lblSubalterno.Text = grdSoggettiFabbricati.SelectedRows(0).Cells("Sub").Value.ToString()
                        .ShowDialog()

                    End With

                End If

            End If


        End If

    End Sub

    Private Sub frmEsploraTarsu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


    End Sub

    Private Sub ctxMenuFabbricatiSoggetti_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxMenuFabbricatiSoggetti.Opening

        ' MousePosition is in screen coordinates. It is converted to grid client coordinates so
        ' HitTest can tell which cell lies under the pointer when the menu opens.
        Dim pntMousePosition As Point = grdFabbricatiSoggetti.PointToClient(MousePosition)
        Dim dgvInfo As DataGridView.HitTestInfo = grdFabbricatiSoggetti.HitTest(pntMousePosition.X, pntMousePosition.Y)

        ' A header or empty area gives -1 for the row or the column. For example, right-clicking a
        ' column header gives RowIndex -1, so the menu is cancelled and never shown.
        If dgvInfo.ColumnIndex = -1 Or dgvInfo.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If

        ' The whole DataGridViewRow is stored, and ItemClicked later reads its cells through Tag.
        ' Tag is typed Object, so those Cells calls are late-bound.
        ctxMenuFabbricatiSoggetti.Tag = grdFabbricatiSoggetti.Rows(dgvInfo.RowIndex)

    End Sub

    Private Sub ctxMenuFabbricatiSoggetti_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxMenuFabbricatiSoggetti.ItemClicked

        Try

            ' A new Azione is built for every click. Only the two matched item names set Comando
            ' and Parametri before the single SendAction call below.
            Dim objActionInClient As New LicenseManager.ProductLink.Azione

            Select Case e.ClickedItem.Name

                Case tsitmApriRicercaIncrociataBraredex.Name

                    objActionInClient.Comando = "RicercaIncrociata_CF"
                    ' Cross-search needs only one parameter, the CF of the right-clicked row.
                    ' DBNull cell values become empty text through ToString.
                    objActionInClient.Parametri.Add(ctxMenuFabbricatiSoggetti.Tag.Cells("CF").Value.ToString())

                Case mnuFabbricatiSoggettiCruscottoAccertamento.Name

                    ' The subject values come from the right-clicked row in grdFabbricatiSoggetti,
                    ' while the building values come from the row selected in grdFabbricati. The
                    ' two grids must therefore refer to the same building for the request to be
                    ' consistent.
                    objActionInClient.Comando = "Accertamento"
                    ' The Accertamento request is positional. After the command come 14 values in
                    ' this order: the product ID, CF, Denominazione, a blank, Nome, then nine building
                    ' values: SezUrb, Foglio, Numero, Denominatore, Sub, IndirizzoFabbricato, a
                    ' blank, Categoria and a blank. Keep the blanks, because dropping one shifts
                    ' every later value into the wrong slot.
                    objActionInClient.Parametri.Add(RisorseGlobali.ID_PRODOTTO)
                    objActionInClient.Parametri.Add(ctxMenuFabbricatiSoggetti.Tag.Cells("CF").Value.ToString())
                    objActionInClient.Parametri.Add(ctxMenuFabbricatiSoggetti.Tag.Cells("Denominazione").Value.ToString())
                    objActionInClient.Parametri.Add("")
                    objActionInClient.Parametri.Add(ctxMenuFabbricatiSoggetti.Tag.Cells("Nome").Value.ToString())
                    objActionInClient.Parametri.Add(grdFabbricati.SelectedRows(0).Cells("SezUrb").Value.ToString())
                    objActionInClient.Parametri.Add(grdFabbricati.SelectedRows(0).Cells("Foglio").Value.ToString())
                    objActionInClient.Parametri.Add(grdFabbricati.SelectedRows(0).Cells("Numero").Value.ToString())
                    objActionInClient.Parametri.Add(grdFabbricati.SelectedRows(0).Cells("Denominatore").Value.ToString())
                    objActionInClient.Parametri.Add(grdFabbricati.SelectedRows(0).Cells("Sub").Value.ToString())
                    objActionInClient.Parametri.Add(grdFabbricati.SelectedRows(0).Cells("IndirizzoFabbricato").Value.ToString())
                    objActionInClient.Parametri.Add("")
                    objActionInClient.Parametri.Add(grdFabbricati.SelectedRows(0).Cells("Categoria").Value.ToString())
                    objActionInClient.Parametri.Add("")

            End Select

            ' The Azione goes out as a Licenza product type with the current Sicurezza username
            ' and password. Any exception thrown here or while reading cells is handled by the
            ' Catch below.
            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.Licenza, objActionInClient, Sicurezza.Username, Sicurezza.Password)

        Catch ex As Exception
            ' The menu is hidden first so that it does not stay open behind the modal warning box.
            ctxMenuFabbricatiSoggetti.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

    End Sub

    Private Sub ctxMenuSoggetti_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxMenuSoggetti.Opening

        ' Same hit-test rule as ctxMenuFabbricatiSoggetti_Opening, applied to grdSoggetti. Header
        ' or empty-area clicks cancel the menu, and a data row is stored in Tag.
        Dim pntMousePosition As Point = grdSoggetti.PointToClient(MousePosition)
        Dim dgvInfo As DataGridView.HitTestInfo = grdSoggetti.HitTest(pntMousePosition.X, pntMousePosition.Y)

        If dgvInfo.ColumnIndex = -1 Or dgvInfo.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If

        ctxMenuSoggetti.Tag = grdSoggetti.Rows(dgvInfo.RowIndex)

    End Sub

    Private Sub ctxMenuSoggetti_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxMenuSoggetti.ItemClicked

        Try

            Dim objActionInClient As New LicenseManager.ProductLink.Azione

            Select Case e.ClickedItem.Name

                Case tsitmSoggettiApriRicercaIncrociataBraredex.Name

                    objActionInClient.Comando = "RicercaIncrociata_CF"
                    objActionInClient.Parametri.Add(ctxMenuSoggetti.Tag.Cells("CF").Value.ToString())

                Case mnuSoggettiCruscottoAccertamento.Name

                    objActionInClient.Comando = "Accertamento"
                    ' Uses the same 14-value positional layout as the Accertamento request in
                    ' ctxMenuFabbricatiSoggetti_ItemClicked, with the subject taken from the
                    ' right-clicked grdSoggetti row.
                    objActionInClient.Parametri.Add(RisorseGlobali.ID_PRODOTTO)
                    objActionInClient.Parametri.Add(ctxMenuSoggetti.Tag.Cells("CF").Value.ToString())
                    objActionInClient.Parametri.Add(ctxMenuSoggetti.Tag.Cells("Denominazione").Value.ToString())
                    objActionInClient.Parametri.Add("")
                    objActionInClient.Parametri.Add(ctxMenuSoggetti.Tag.Cells("Nome").Value.ToString())

                    ' The building part is optional here. A selected grdSoggettiFabbricati row
                    ' supplies its nine values; otherwise the Else branch supplies nine blanks.
                    If grdSoggettiFabbricati.SelectedRows.Count > 0 Then

                        objActionInClient.Parametri.Add(grdSoggettiFabbricati.SelectedRows(0).Cells("SezUrb").Value.ToString())
                        objActionInClient.Parametri.Add(grdSoggettiFabbricati.SelectedRows(0).Cells("Foglio").Value.ToString())
                        objActionInClient.Parametri.Add(grdSoggettiFabbricati.SelectedRows(0).Cells("Numero").Value.ToString())
                        objActionInClient.Parametri.Add(grdSoggettiFabbricati.SelectedRows(0).Cells("Denominatore").Value.ToString())
                        objActionInClient.Parametri.Add(grdSoggettiFabbricati.SelectedRows(0).Cells("Sub").Value.ToString())
                        objActionInClient.Parametri.Add(grdSoggettiFabbricati.SelectedRows(0).Cells("IndirizzoFabbricato").Value.ToString())
                        objActionInClient.Parametri.Add("")
                        objActionInClient.Parametri.Add(grdSoggettiFabbricati.SelectedRows(0).Cells("Categoria").Value.ToString())
                        objActionInClient.Parametri.Add("")

                    Else

                        ' Nine empty values stand in for the nine building values, so the request
                        ' still has 14 entries. For example, with no building selected the list is
                        ' ID, CF, Denominazione, "", Nome and then nine "".
                        objActionInClient.Parametri.Add("")
                        objActionInClient.Parametri.Add("")
                        objActionInClient.Parametri.Add("")
                        objActionInClient.Parametri.Add("")
                        objActionInClient.Parametri.Add("")
                        objActionInClient.Parametri.Add("")
                        objActionInClient.Parametri.Add("")
                        objActionInClient.Parametri.Add("")
                        objActionInClient.Parametri.Add("")

                    End If


            End Select

            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.Licenza, objActionInClient, Sicurezza.Username, Sicurezza.Password)

        Catch ex As Exception
            ctxMenuSoggetti.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

    End Sub

    Private Sub btnSvuotaFiltriFabbricati_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltriFabbricati.Click

        ' Delegates to the public method so that other code can reset the building filters without
        ' a click.
        SvuotaFiltriFabbricati()

    End Sub

    Public Sub SvuotaFiltriFabbricati()

        txtFiltroFabbricatiFlusso.Clear()
        txtFiltroSezione.Clear()
        txtFiltroFoglio.Clear()
        txtFiltroNumero.Clear()
        txtFiltroDenominatore.Clear()
        txtFiltroSubalterno.Clear()
        txtFiltroIndirizzo.Clear()
        txtFiltroSuperficieDa.Clear()
        txtFiltroSuperficieA.Clear()
        txtFiltroSuperficieTaresDa.Clear()
        txtFiltroSuperficieTaresA.Clear()
        ' Both category combos go through Fn.ComboSelezionaValore with an empty value.
        Fn.ComboSelezionaValore(cmbFiltroCategoria, "")
        Fn.ComboSelezionaValore(cmbFiltroRaggruppamentiCategoria, "")
        ' The reset is not all-unchecked: the duplicates option goes back to checked, while the
        ' two empty-area options go back to unchecked.
        chkRimuoviDoppioni.Checked = True
        chkFiltroSupCatastaleVuota.Checked = False
        chkFiltroSupTaresVuota.Checked = False
        cmbFiltroDiffMagg80Perc.Text = String.Empty

    End Sub


    Private Sub btnSvuotaFiltriSoggetti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltriSoggetti.Click

        ' Delegates to the public method so that the subject filters can also be reset from
        ' outside the button.
        SvuotaFiltriSoggetti()

    End Sub

    Public Sub SvuotaFiltriSoggetti()

        txtFiltroCodiceFiscale.Clear()
        txtFiltroDenominazione.Clear()
        txtFiltroNome.Clear()
        txtFiltroSoggettiFlusso.Clear()

        txtFiltroDataNascita.Text = ""
        txtFiltroComuneNascita.Clear()

        ' Index 0 becomes the reset choice for person type. Setting it requires at least one item
        ' in the combo, because SelectedIndex 0 on an empty list throws
        ' ArgumentOutOfRangeException.
        cmbFiltroTipoPersona.SelectedIndex = 0

    End Sub

    Private Sub ctxMenuSoggettiCointestatari_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxMenuSoggettiCointestatari.Opening
        ' Hit-tests grdSoggettiFabbricatiSoggetti the same way as the other Opening handlers and
        ' keeps the right-clicked co-owner row in Tag.
        Dim pntMousePosition As Point = grdSoggettiFabbricatiSoggetti.PointToClient(MousePosition)
        Dim dgvInfo As DataGridView.HitTestInfo = grdSoggettiFabbricatiSoggetti.HitTest(pntMousePosition.X, pntMousePosition.Y)

        If dgvInfo.ColumnIndex = -1 Or dgvInfo.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If

        ctxMenuSoggettiCointestatari.Tag = grdSoggettiFabbricatiSoggetti.Rows(dgvInfo.RowIndex)
    End Sub

    Private Sub ctxMenuSoggettiCointestatari_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxMenuSoggettiCointestatari.ItemClicked
        Try

            Dim objActionInClient As New LicenseManager.ProductLink.Azione

            Select Case e.ClickedItem.Name
                Case tsitmSoggettiCointestatariApriRicercaIncrociataBraredex.Name

                    objActionInClient.Comando = "RicercaIncrociata_CF"
                    ' Cross-search for a co-owner sends only the CF of the right-clicked row.
                    objActionInClient.Parametri.Add(ctxMenuSoggettiCointestatari.Tag.Cells("CF").Value.ToString())
                Case mnuFabbricatiSoggettiCointestatariCruscottoAccertamento.Name

                    ' The subject values come from the right-clicked co-owner row, and the
                    ' building values come from the row selected in grdSoggettiFabbricati, in the
                    ' same 14-value order. Unlike ctxMenuSoggetti, there is no fallback to blanks
                    ' here. If no building row is selected, SelectedRows(0) throws and the Catch
                    ' shows the message instead of sending.
                    objActionInClient.Comando = "Accertamento"
                    objActionInClient.Parametri.Add(RisorseGlobali.ID_PRODOTTO)
                    objActionInClient.Parametri.Add(ctxMenuSoggettiCointestatari.Tag.Cells("CF").Value.ToString())
                    objActionInClient.Parametri.Add(ctxMenuSoggettiCointestatari.Tag.Cells("Denominazione").Value.ToString())
                    objActionInClient.Parametri.Add("")
                    objActionInClient.Parametri.Add(ctxMenuSoggettiCointestatari.Tag.Cells("Nome").Value.ToString())
                    objActionInClient.Parametri.Add(grdSoggettiFabbricati.SelectedRows(0).Cells("SezUrb").Value.ToString())
                    objActionInClient.Parametri.Add(grdSoggettiFabbricati.SelectedRows(0).Cells("Foglio").Value.ToString())
                    objActionInClient.Parametri.Add(grdSoggettiFabbricati.SelectedRows(0).Cells("Numero").Value.ToString())
                    objActionInClient.Parametri.Add(grdSoggettiFabbricati.SelectedRows(0).Cells("Denominatore").Value.ToString())
                    objActionInClient.Parametri.Add(grdSoggettiFabbricati.SelectedRows(0).Cells("Sub").Value.ToString())
                    objActionInClient.Parametri.Add(grdSoggettiFabbricati.SelectedRows(0).Cells("IndirizzoFabbricato").Value.ToString())
                    objActionInClient.Parametri.Add("")
                    objActionInClient.Parametri.Add(grdSoggettiFabbricati.SelectedRows(0).Cells("Categoria").Value.ToString())
                    objActionInClient.Parametri.Add("")
            End Select

            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.Licenza, objActionInClient, Sicurezza.Username, Sicurezza.Password)

        Catch ex As Exception
            ' The menu is hidden before the warning is shown, matching the other two ItemClicked
            ' handlers.
            ctxMenuSoggettiCointestatari.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
    End Sub
End Class
