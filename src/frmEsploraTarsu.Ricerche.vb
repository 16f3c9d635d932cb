' Searches buildings and subjects, and drills down from a selected row into dependent grids. The
' building search stays off the click handler: the button validates the filters, CaricamentoMostra
' locks the controls, bckCercaFabbricati runs the query in DoWork, and RunWorkerCompleted fills
' grdFabbricati, turns matching cells into buttons, applies the layout and unlocks. The subject
' search and every drill-down run synchronously. A double-click or Enter on a row fills the next
' level from that row's hidden key columns, and a selection change empties every level below it,
' so no detail outlives its parent row. Each SettaGriglia method is called only after its grid has
' a DataSource.
Imports Microsoft.VisualBasic
Imports System.Linq
Imports System.Data


Partial Public Class frmEsploraTarsu
    Inherits LeggiDatiTaresForm

    ''' <summary>
    ''' Takes the key from the first selected building row, so a caller must first check that a row
    ''' is selected, as grdFabbricati_CellDoubleClick does. Uiu_Id is hidden by
    ''' SettaGrigliaFabbricati but is still read here. If 3 rows come back the label reads "3
    ''' intestatari visualizzati"; if none come back it reads "0 intestatari visualizzati".
    ''' </summary>
    Public Sub FabbricatiSoggettiCerca()

        Dim dt As DataTable = mgrEsplora.FabbricatiSoggettiRicerca(grdFabbricati.SelectedRows(0).Cells("Uiu_Id").Value.ToString)
        Fn.GrigliaRiempi(grdFabbricatiSoggetti, dt)
        lblNumeroFabbricatoIntestatari.Text = dt.Rows.Count.ToString & " intestatari visualizzati"

    End Sub

    ''' <summary>
    ''' Sends the selected subject's identifying fields, including the hidden FlagGiuridica,
    ''' CodiceSesso and CodiceComune columns. The first argument is True only when FlagGiuridica
    ''' reads exactly "1", so "0" or an empty cell gives False. A DBNull cell becomes an empty
    ''' string through ToString, and DataNascita arrives as whatever text its value formats to.
    ''' </summary>
    Public Sub SoggettiFabbricatiCerca()

        Dim dt As DataTable = mgrEsplora.SoggettiFabbricatiRicerca(grdSoggetti.SelectedRows(0).Cells("FlagGiuridica").Value.ToString = "1", _
                                                             grdSoggetti.SelectedRows(0).Cells("CF").Value.ToString, _
                                                             grdSoggetti.SelectedRows(0).Cells("Denominazione").Value.ToString, _
                                                             grdSoggetti.SelectedRows(0).Cells("Nome").Value.ToString, _
                                                             grdSoggetti.SelectedRows(0).Cells("CodiceSesso").Value.ToString, _
                                                             grdSoggetti.SelectedRows(0).Cells("DataNascita").Value.ToString, _
                                                             grdSoggetti.SelectedRows(0).Cells("CodiceComune").Value.ToString)
        Fn.GrigliaRiempi(grdSoggettiFabbricati, dt)
        lblNumeroFabbricatiSoggetti.Text = dt.Rows.Count.ToString & " fabbricati per soggetto visualizzati"

        ' Button cells are made after the grid is filled and before the caller applies
        ' SettaGrigliaSoggettiFabbricati, which is the same order the building search keeps.
        SettaPulsanteDocfa(grdSoggettiFabbricati)
        SettaPulsantePlanimetrie(grdSoggettiFabbricati)

    End Sub

    Public Sub CaricamentoMostra()

        ' Locks the same four controls that CaricamentoNascondi unlocks. While bckCercaFabbricati
        ' is busy, the search button cannot start it again and the grid cannot be clicked while it
        ' is being replaced.
        btnFabbricatoRiepilogo.Enabled = False
        btnEsportaCSV.Enabled = False

        btnFabbricatiCerca.Enabled = False
        grdFabbricati.Enabled = False
        pnlCaricamento.Visible = True

        ' Refresh and Update draw the panel immediately, before the handler returns to the message
        ' loop, instead of waiting for a later paint message.
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()

    End Sub

    Public Sub CaricamentoNascondi()

        ' Undoes exactly what CaricamentoMostra did. It runs on the success path, the worker-error
        ' path and the start-failure path, so any control added to one method must also be added
        ' to the other.
        btnFabbricatoRiepilogo.Enabled = True
        btnEsportaCSV.Enabled = True

        grdFabbricati.Enabled = True
        btnFabbricatiCerca.Enabled = True
        pnlCaricamento.Visible = False

    End Sub

    Public Sub SettaGrigliaFabbricatiDatiMetrici()

        ' Only the named columns are touched, and each one must exist in the bound table. IDImport
        ' and Uiu_Id are hidden rather than removed, so their values stay readable from the rows.
        With grdFabbricatiDatiMetrici

            .Columns("IDImport").Visible = False
            .Columns("Uiu_Id").Visible = False

            .Columns("Ambiente").HeaderText = "Ambiente"
            .Columns("Ambiente").Width = 195

            .Columns("DescrizioneAmbiente").HeaderText = "Descrizione ambiente"
            .Columns("DescrizioneAmbiente").Width = 240

            .Columns("SuperficieA").HeaderText = "Superficie ambiente"
            .Columns("SuperficieA").Width = 160

            .Columns("Altezza").HeaderText = "Altezza"
            .Columns("Altezza").Width = 160

            .Columns("AltezzaMax").HeaderText = "Altezza massima"
            .Columns("AltezzaMax").Width = 160

        End With

    End Sub

    Public Sub SettaGrigliaSoggettiFabbricatiDatiMetrici()

        With grdSoggettiFabbricatiDatiMetrici

            .Columns("IDImport").Visible = False
            .Columns("Uiu_Id").Visible = False

            ' The two text columns here are 70 and 365 wide, a total of 435. That matches 195 plus
            ' 240 in SettaGrigliaFabbricatiDatiMetrici, so both metric grids give these columns
            ' the same overall width with a different split.
            .Columns("Ambiente").HeaderText = "Ambiente"
            .Columns("Ambiente").Width = 70

            .Columns("DescrizioneAmbiente").HeaderText = "Descrizione ambiente"
            .Columns("DescrizioneAmbiente").Width = 365


            .Columns("SuperficieA").HeaderText = "Superficie ambiente"
            .Columns("SuperficieA").Width = 160

            .Columns("Altezza").HeaderText = "Altezza"
            .Columns("Altezza").Width = 160

            .Columns("AltezzaMax").HeaderText = "Altezza massima"
            .Columns("AltezzaMax").Width = 160

        End With

    End Sub

    Public Sub SettaGrigliaSoggettiFabbricati()

        With grdSoggettiFabbricati

            ' Uiu_Id stays in the grid, hidden, because SoggettiFabbricatiSoggettiCerca reads it
            ' from the selected row.
            .Columns("Uiu_Id").Visible = False

            .Columns("Categoria").Width = 30
            .Columns("Categoria").HeaderText = "Cat."

            .Columns("DescrizioneCategoria").Width = 130
            .Columns("DescrizioneCategoria").HeaderText = "Descrizione Cat."

            .Columns("SezUrb").Width = 48
            .Columns("SezUrb").HeaderText = "Sezione"

            .Columns("Foglio").Width = 40
            .Columns("Foglio").HeaderText = "Foglio"

            .Columns("Numero").Width = 50
            .Columns("Numero").HeaderText = "Numero"

            .Columns("Denominatore").Width = 60
            .Columns("Denominatore").HeaderText = "Denominatore"

            .Columns("Sub").Width = 60
            .Columns("Sub").HeaderText = "Subalterno"

            .Columns("Superficie").Width = 50
            .Columns("Superficie").HeaderText = "Sup.Cat."

            .Columns("SuperficieTotale").Width = 85
            .Columns("SuperficieTotale").HeaderText = "Sup.Tot.TARES"
            .Columns("SuperficieTotale").DefaultCellStyle.Font = New Font("Verdana", 8, FontStyle.Bold)

            .Columns("TotAmb").Width = 50
            .Columns("TotAmb").HeaderText = "Tot.Amb."

            .Columns("TotA").Width = 40
            .Columns("TotA").HeaderText = "Tot.A"

            .Columns("TotB").Width = 40
            .Columns("TotB").HeaderText = "Tot.B"

            .Columns("TotC").Width = 40
            .Columns("TotC").HeaderText = "Tot.C"

            .Columns("TotD").Width = 40
            .Columns("TotD").HeaderText = "Tot.D"

            .Columns("TotE").Width = 40
            .Columns("TotE").HeaderText = "Tot.E"

            .Columns("TotF").Width = 40
            .Columns("TotF").HeaderText = "Tot.F"

            .Columns("TotH").Width = 40
            .Columns("TotH").HeaderText = "Tot.H"

            ' The Docfa and planimetry columns get red bold centred text by default. Rows whose
            ' value matched the "present" text have already become button cells with their own
            ' 6-point font, and a cell's own style overrides these column defaults.
            .Columns("IncrociaDocfa").Width = 40
            .Columns("IncrociaDocfa").HeaderText = "Docfa"
            .Columns("IncrociaDocfa").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
            .Columns("IncrociaDocfa").DefaultCellStyle.ForeColor = Color.Red
            .Columns("IncrociaDocfa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("IncrociaPlanimetria").Width = 45
            .Columns("IncrociaPlanimetria").HeaderText = "Planim."
            .Columns("IncrociaPlanimetria").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
            .Columns("IncrociaPlanimetria").DefaultCellStyle.ForeColor = Color.Red
            .Columns("IncrociaPlanimetria").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("IndirizzoFabbricato").Width = 125
            .Columns("IndirizzoFabbricato").HeaderText = "Indirizzo"

            .Columns("Localita").Width = 90
            .Columns("Localita").HeaderText = "Località"

            .Columns("Piano").Width = 50
            .Columns("Piano").HeaderText = "Piano"

            .Columns("Interno").Width = 50
            .Columns("Interno").HeaderText = "Interno"

            .Columns("Scala").Width = 45
            .Columns("Scala").HeaderText = "Scala"

        End With

    End Sub
    Public Sub SettaGrigliaFabbricatoSoggetti()

        With grdFabbricatiSoggetti

            ' Soggetti_Id and IDPers are hidden but kept. The layout matches
            ' SettaGrigliaSoggettiFabbricatiSoggetti except for the comune header, because both
            ' grids show results of FabbricatiSoggettiRicerca.
            .Columns("Soggetti_Id").Visible = False
            .Columns("IDPers").Visible = False

            .Columns("CF").HeaderText = "Cod. Fisc"
            .Columns("CF").Width = 130

            .Columns("Denominazione").HeaderText = "Conome o Denominazione"
            .Columns("Denominazione").Width = 230

            .Columns("Nome").HeaderText = "Nome"
            .Columns("Nome").Width = 205

            .Columns("Sesso").HeaderText = "Sesso"
            .Columns("Sesso").Width = 40

            .Columns("DataNascita").HeaderText = "Data nasc."
            .Columns("DataNascita").Width = 85

            .Columns("comune").HeaderText = "Comune nascita o Luogo"
            .Columns("comune").Width = 165

            .Columns("provincia").HeaderText = "Pr."
            .Columns("provincia").Width = 60

        End With

    End Sub

    Public Sub SettaGrigliaFabbricati()

        With grdFabbricati

            ' Uiu_Id is hidden but still read from the selected row by FabbricatiSoggettiCerca and
            ' btnFabbricatoRiepilogo_Click.
            .Columns("Uiu_Id").Visible = False

            .Columns("DescrizioneShortTipoImport").Width = 45
            .Columns("DescrizioneShortTipoImport").HeaderText = "Tipo"

            .Columns("Categoria").Width = 30
            .Columns("Categoria").HeaderText = "Cat."

            .Columns("DescrizioneCategoria").Width = 130
            .Columns("DescrizioneCategoria").HeaderText = "Descrizione Cat."

            .Columns("SezUrb").Width = 35
            .Columns("SezUrb").HeaderText = "Sez"

            .Columns("Foglio").Width = 40
            .Columns("Foglio").HeaderText = "Fog"

            .Columns("Numero").Width = 40
            .Columns("Numero").HeaderText = "Num"

            .Columns("Denominatore").Width = 35
            .Columns("Denominatore").HeaderText = "Den"

            .Columns("Sub").Width = 40
            .Columns("Sub").HeaderText = "Sub"

            .Columns("IDImport").Visible = False

            ' SupMagg80 gets a width and a header but stays hidden, so setting Visible back to
            ' True is enough to show it with this layout.
            .Columns("SupMagg80").Width = 50
            .Columns("SupMagg80").HeaderText = "Diff.>80"
            .Columns("SupMagg80").Visible = False

            .Columns("Val80Perc").Width = 50
            .Columns("Val80Perc").HeaderText = "Val.80%"

            .Columns("Superficie").Width = 50
            .Columns("Superficie").HeaderText = "Sup.Cat."

            .Columns("SuperficieTotale").Width = 85
            .Columns("SuperficieTotale").HeaderText = "Sup.Tot.TARES"
            .Columns("SuperficieTotale").DefaultCellStyle.Font = New Font("Verdana", 8, FontStyle.Bold)

            .Columns("IncrociaDocfa").Width = 40
            .Columns("IncrociaDocfa").HeaderText = "Docfa"
            .Columns("IncrociaDocfa").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
            .Columns("IncrociaDocfa").DefaultCellStyle.ForeColor = Color.Red
            .Columns("IncrociaDocfa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("IncrociaPlanimetria").Width = 45
            .Columns("IncrociaPlanimetria").HeaderText = "Planim."
            .Columns("IncrociaPlanimetria").DefaultCellStyle.Font = New Font("Verdana", 7, FontStyle.Bold)
            .Columns("IncrociaPlanimetria").DefaultCellStyle.ForeColor = Color.Red
            .Columns("IncrociaPlanimetria").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("TotAmb").Width = 49
            .Columns("TotAmb").HeaderText = "Tot.Amb."

            .Columns("TotA").Width = 37
            .Columns("TotA").HeaderText = "Tot.A"

            .Columns("TotB").Width = 37
            .Columns("TotB").HeaderText = "Tot.B"

            .Columns("TotC").Width = 37
            .Columns("TotC").HeaderText = "Tot.C"

            .Columns("TotD").Width = 40
            .Columns("TotD").HeaderText = "Tot.D"

            .Columns("TotE").Width = 40
            .Columns("TotE").HeaderText = "Tot.E"

            .Columns("TotF").Width = 40
            .Columns("TotF").HeaderText = "Tot.F"

            .Columns("TotH").Width = 37
            .Columns("TotH").HeaderText = "Tot.H"

            .Columns("IndirizzoFabbricato").Width = 120
            .Columns("IndirizzoFabbricato").HeaderText = "Indirizzo"

            .Columns("Localita").Width = 85
            .Columns("Localita").HeaderText = "Località"

            .Columns("Piano").Width = 35
            .Columns("Piano").HeaderText = "Piano"

            .Columns("Interno").Width = 42
            .Columns("Interno").HeaderText = "Interno"

            .Columns("Scala").Width = 35
            .Columns("Scala").HeaderText = "Scala"

        End With

    End Sub

    Public Sub SoggettiCerca()

        ' The text boxes are passed untrimmed, unlike the building filters read in
        ' bckCercaFabbricati_DoWork. The person-type combo is passed by its displayed text, while
        ' the data-bank combo goes through ComboOttieniValore.
        Dim dt As DataTable = mgrEsplora.SoggettiRicerca(txtFiltroCodiceFiscale.Text, _
                                                         txtFiltroDenominazione.Text, _
                                                         txtFiltroNome.Text, _
                                                         txtFiltroDataNascita.Text, _
                                                         txtFiltroComuneNascita.Text, _
                                                         cmbFiltroTipoPersona.Text, _
                                                         txtFiltroSoggettiFlusso.Text, _
                                                         Fn.ComboOttieniValore(cmbFiltroSoggettiBancaDati))
        Fn.GrigliaRiempi(grdSoggetti, dt)
        lblNumeroSoggetti.Text = dt.Rows.Count.ToString & " soggetti visualizzati"

    End Sub

    Public Sub SettaGrigliaSoggetti()

        With grdSoggetti

            .Columns("DescrizioneShortTipoImport").Width = 45
            .Columns("DescrizioneShortTipoImport").HeaderText = "Tipo"

            ' FlagGiuridica, CodiceSesso and CodiceComune are hidden while TipoPersona, Sesso and
            ' comune are shown. SoggettiFabbricatiCerca still reads the three hidden codes from
            ' the selected row, so they must stay in the table.
            .Columns("FlagGiuridica").Visible = False
            .Columns("TipoPersona").HeaderText = "Tipo persona"
            .Columns("TipoPersona").Width = 92

            .Columns("CF").HeaderText = "Cod. Fisc"
            .Columns("CF").Width = 125

            .Columns("Denominazione").HeaderText = "Conome o Denominazione"
            .Columns("Denominazione").Width = 205

            .Columns("Nome").HeaderText = "Nome"
            .Columns("Nome").Width = 127

            .Columns("CodiceSesso").Visible = False
            .Columns("Sesso").HeaderText = "Sesso"
            .Columns("Sesso").Width = 40

            .Columns("DataNascita").HeaderText = "Data nasc."
            .Columns("DataNascita").Width = 85

            .Columns("CodiceComune").Visible = False
            .Columns("comune").HeaderText = "Comune nascita o Sede"
            .Columns("comune").Width = 165

            .Columns("provincia").HeaderText = "Pr."
            .Columns("provincia").Width = 30

        End With

    End Sub

    Public Sub SoggettiFabbricatiSoggettiCerca()

        ' Runs the same query as FabbricatiSoggettiCerca, but keyed by the building selected in
        ' the subject tab's building grid. Its caller checks first that a row is selected.
        Dim dt As DataTable = mgrEsplora.FabbricatiSoggettiRicerca(grdSoggettiFabbricati.SelectedRows(0).Cells("Uiu_Id").Value.ToString)

        Fn.GrigliaRiempi(grdSoggettiFabbricatiSoggetti, dt)
        lblNumeroSoggettiFabbricatiSoggetti.Text = dt.Rows.Count.ToString & " intestatari visualizzati"

    End Sub

    Public Sub SettaGrigliaSoggettiFabbricatiSoggetti()

        With grdSoggettiFabbricatiSoggetti

            .Columns("Soggetti_Id").Visible = False
            .Columns("IDPers").Visible = False

            .Columns("CF").HeaderText = "Cod. Fisc"
            .Columns("CF").Width = 130

            .Columns("Denominazione").HeaderText = "Conome o Denominazione"
            .Columns("Denominazione").Width = 230

            .Columns("Nome").HeaderText = "Nome"
            .Columns("Nome").Width = 205

            .Columns("Sesso").HeaderText = "Sesso"
            .Columns("Sesso").Width = 40

            .Columns("DataNascita").HeaderText = "Data nasc."
            .Columns("DataNascita").Width = 85

            .Columns("comune").HeaderText = "Comune nascita o Sede"
            .Columns("comune").Width = 165

            .Columns("provincia").HeaderText = "Pr."
            .Columns("provincia").Width = 60

        End With

    End Sub

    ''' <summary>
    ''' One handler serves both close buttons.
    ''' </summary>
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click, btnChiudi2.Click

        Me.Close()

    End Sub

    Public Function ValidaFiltriFabbricatoRicerca() As Boolean

        ' Only the denominator filter is checked. Blank or whitespace-only text passes; any other
        ' text must pass Fn.IsLong. VB's And evaluates both sides, so IsLong is called even when
        ' the text is blank.
        If txtFiltroDenominatore.Text.Trim <> "" And Not Fn.IsLong(txtFiltroDenominatore.Text) Then

            MessageBox.Show("Filtro denominazione deve essere un numerico", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False

        End If

        Return True

    End Function

    Private Sub btnFabbricatiCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFabbricatiCerca.Click

        Try

            ' Validation runs before the controls are locked, so a rejected filter leaves the form
            ' usable.
            If Not ValidaFiltriFabbricatoRicerca() Then Return

            CaricamentoMostra()
            ' RunWorkerAsync returns at once. The catch sees only errors raised while starting,
            ' such as InvalidOperationException when the worker is already busy, and then unlocks
            ' the controls. Errors from the query itself arrive in RunWorkerCompleted instead.
            bckCercaFabbricati.RunWorkerAsync()

        Catch ex As Exception

            CaricamentoNascondi()
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub bckCercaFabbricati_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckCercaFabbricati.DoWork

        Dim tBancaDati As String
        Dim tFlusso As String
        Dim tSezione As String
        Dim tFoglio As String
        Dim tNumero As String
        Dim tDenominatore As String
        Dim tSubalterno As String
        Dim tIndirizzo As String
        Dim tSuperficieDa As String
        Dim tSuperficieA As String
        Dim tSuperficieTaresDa As String
        Dim tSuperficieTaresA As String
        Dim lSupCatastaleVuota As Boolean
        Dim lSupTaresVuota As Boolean
        Dim lRimuoviDoppioni As Boolean
        Dim iIncrociaDocfa As Integer
        Dim iIncrociaPlanimetria As Integer
        Dim tDiffMagg80Perc As String
        Dim tRaggruppamento As String
        Dim tCategoria As String

        ' The locals are filled inside the lambda handed, together with Me, to EseguiThreadForm.
        ' The query below then works only from these copied values and never touches the controls.
        Fn.EseguiThreadForm(Me, Sub()

                                    tBancaDati = Fn.ComboOttieniValore(cmbFiltroFabbricatiBancaDati)

                                    ' Every text filter is trimmed except the address, which is
                                    ' passed as typed.
                                    tFlusso = txtFiltroFabbricatiFlusso.Text.Trim
                                    tSezione = txtFiltroSezione.Text.Trim
                                    tFoglio = txtFiltroFoglio.Text.Trim
                                    tNumero = txtFiltroNumero.Text.Trim
                                    tDenominatore = txtFiltroDenominatore.Text.Trim
                                    tSubalterno = txtFiltroSubalterno.Text.Trim
                                    tSuperficieDa = txtFiltroSuperficieDa.Text.Trim
                                    tSuperficieA = txtFiltroSuperficieA.Text.Trim
                                    tSuperficieTaresDa = txtFiltroSuperficieTaresDa.Text.Trim
                                    tSuperficieTaresA = txtFiltroSuperficieTaresA.Text.Trim
                                    tIndirizzo = txtFiltroIndirizzo.Text
                                    lSupCatastaleVuota = chkFiltroSupCatastaleVuota.Checked
                                    lSupTaresVuota = chkFiltroSupTaresVuota.Checked
                                    lRimuoviDoppioni = chkRimuoviDoppioni.Checked
                                    ' The list position is the code FabbricatoRicerca expects:
                                    ' 0 any, 1 only 'S', 2 not 'S'.
                                    iIncrociaDocfa = cmbFiltroIncrociaDocfa.SelectedIndex
                                    iIncrociaPlanimetria = cmbFiltroIncrociaPlanimetrie.SelectedIndex
                                    ' This combo holds plain texts ('', 'S', 'N'), not ElementoLista
                                    ' items, so its text is the value.
                                    tDiffMagg80Perc = cmbFiltroDiffMagg80Perc.Text
                                    ' Grouping and category come through ComboOttieniValore, as
                                    ' the data bank does, unlike the 80% combo, which is read by
                                    ' its text.
                                    tRaggruppamento = Fn.ComboOttieniValore(cmbFiltroRaggruppamentiCategoria)
                                    tCategoria = Fn.ComboOttieniValore(cmbFiltroCategoria)

                                End Sub)

        ' The arguments are positional and mostly strings, so their order matters: the category
        ' comes before the grouping and the flow, and the TARES range follows the two cross-check
        ' indexes. Swapping two string arguments still compiles but filters on the wrong field.
        Dim dTableFabbricati As DataTable = mgrEsplora.FabbricatoRicerca(tSezione, tFoglio, tNumero, tDenominatore, tSubalterno, _
                            tIndirizzo, tSuperficieDa, tSuperficieA, tCategoria, tRaggruppamento, tFlusso, _
                            lRimuoviDoppioni, lSupCatastaleVuota, iIncrociaDocfa, iIncrociaPlanimetria, _
                            tSuperficieTaresDa, tSuperficieTaresA, lSupTaresVuota, tBancaDati, tDiffMagg80Perc)

        ' The table reaches RunWorkerCompleted through e.Result. An exception thrown in this
        ' handler is not caught here; BackgroundWorker carries it there as e.Error.
        e.Result = dTableFabbricati

    End Sub

    Private Sub bckCercaFabbricati_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckCercaFabbricati.RunWorkerCompleted

        ' The button cells are created before SettaGrigliaFabbricati applies column widths and
        ' styles, and CaricamentoNascondi comes last so the buttons are re-enabled only once the
        ' grid is filled and laid out. A query that failed in DoWork gives the controls back and
        ' says why.
        If e.Error IsNot Nothing Then
            CaricamentoNascondi()
            MessageBox.Show(e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' e.Result is read only when e.Error is Nothing, because reading Result after a failed
        ' DoWork throws. Result is typed Object, so Rows is reached late-bound.
        Fn.GrigliaRiempi(grdFabbricati, e.Result)
        lblNumeroFabbricati.Text = e.Result.Rows.Count.ToString & " fabbricati visualizzati"

        SettaPulsanteDocfa(grdFabbricati)
        SettaPulsantePlanimetrie(grdFabbricati)

        SettaGrigliaFabbricati()
        CaricamentoNascondi()

    End Sub

    ''' <summary>
    ''' Scans every row and replaces the cell with a button cell wherever its value equals
    ''' TESTO_DOCFA_PRESENTE; other cells keep their text. The comparison against the Object cell
    ''' value is late-bound, and the new cell's own style takes over from the column defaults.
    ''' </summary>
    Public Sub SettaPulsanteDocfa(ByVal griglia As DataGridView)

        For Each r As DataGridViewRow In griglia.Rows

            If r.Cells("IncrociaDocfa").Value = TESTO_DOCFA_PRESENTE Then

                r.Cells("IncrociaDocfa") = New DataGridViewButtonCell()
                Dim btC As DataGridViewButtonCell = CType(r.Cells("IncrociaDocfa"), DataGridViewButtonCell)
                btC.Style.ForeColor = Color.Red
                btC.Style.Font = New Font("Verdana", 6, FontStyle.Bold)

            End If

        Next

    End Sub

    ''' <summary>
    ''' Does the same conversion as SettaPulsanteDocfa, for the planimetry column and
    ''' TESTO_PLANIMETRIA_PRESENTE. Each caller runs it right after filling the grid.
    ''' </summary>
    Public Sub SettaPulsantePlanimetrie(ByVal griglia As DataGridView)

        For Each r As DataGridViewRow In griglia.Rows

            If r.Cells("IncrociaPlanimetria").Value = TESTO_PLANIMETRIA_PRESENTE Then

                r.Cells("IncrociaPlanimetria") = New DataGridViewButtonCell()
                Dim btC As DataGridViewButtonCell = CType(r.Cells("IncrociaPlanimetria"), DataGridViewButtonCell)
                btC.Style.ForeColor = Color.Red
                btC.Style.Font = New Font("Verdana", 6, FontStyle.Bold)

            End If

        Next

    End Sub

    Private Sub frmEsploraTarsu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CaricaCombo()

        ' After load, exactly one of the two labels is visible, depending on the connection check
        ' for LeggiDatiDocfa.
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.LeggiDatiDocfa) Then
            lblDocfaConnesso.Visible = True
            lblDocfaNonConnesso.Visible = False
        Else
            lblDocfaConnesso.Visible = False
            lblDocfaNonConnesso.Visible = True
        End If

    End Sub

    Private Sub grdFabbricati_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdFabbricati.CellDoubleClick

        ' RowIndex is -1 for a header double-click, so headers are ignored. The lookups read the
        ' selected row, not e.RowIndex.
        If grdFabbricati.SelectedRows.Count > 0 And e.RowIndex >= 0 Then

            Try

                ' Each detail grid is laid out only if its lookup bound a data source. An
                ' exception in the metrics lookup skips the owners lookup too, and its message is
                ' shown.
                FabbricatiDatiMetriciCerca()
                If grdFabbricatiDatiMetrici.DataSource IsNot Nothing Then SettaGrigliaFabbricatiDatiMetrici()

                FabbricatiSoggettiCerca()
                If grdFabbricatiSoggetti.DataSource IsNot Nothing Then SettaGrigliaFabbricatoSoggetti()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If

    End Sub

    Private Sub grdFabbricati_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdFabbricati.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Enter reuses the double-click path with a synthetic cell (0, 0), which always passes
            ' the RowIndex test, so the selected row alone decides what loads. SuppressKeyPress
            ' also drops the KeyPress that would follow the Enter.
            grdFabbricati_CellDoubleClick(sender, New DataGridViewCellEventArgs(0, 0))
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub grdFabbricati_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdFabbricati.SelectionChanged

        ' Clears both detail grids whenever the selection moves, so they show nothing until the
        ' new row is opened with a double-click or Enter.
        grdFabbricatiSoggetti.DataSource = Nothing
        lblNumeroFabbricatoIntestatari.Text = "Selezionare un fabbricato"

        grdFabbricatiDatiMetrici.DataSource = Nothing
        lblNumeroFabbricatiDatiMetrici.Text = "Selezionare un fabbricato"

    End Sub

    Private Sub btnSoggettiCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSoggettiCerca.Click

        Try

            SoggettiCerca()
            ' SettaGrigliaSoggetti runs only when SoggettiCerca left a data source on the grid.
            If grdSoggetti.DataSource IsNot Nothing Then SettaGrigliaSoggetti()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub grdSoggetti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdSoggetti.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Same Enter-to-double-click route as grdFabbricati_KeyDown, opening the selected
            ' subject's buildings.
            grdSoggetti_CellDoubleClick(sender, New DataGridViewCellEventArgs(0, 0))
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub grdSoggetti_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSoggetti.CellDoubleClick

        ' A header double-click gives RowIndex -1 and is ignored. Only the buildings level is
        ' loaded here; metrics and owners wait for a building to be opened.
        If grdSoggetti.SelectedRows.Count > 0 And e.RowIndex >= 0 Then

            Try

                SoggettiFabbricatiCerca()
                If grdSoggettiFabbricati.DataSource IsNot Nothing Then SettaGrigliaSoggettiFabbricati()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If

    End Sub

    Private Sub grdSoggetti_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSoggetti.SelectionChanged

        ' A new subject invalidates all three lower levels: its buildings, and that building's
        ' metrics and owners.
        grdSoggettiFabbricati.DataSource = Nothing
        lblNumeroFabbricatiSoggetti.Text = "Selezionare un soggetto"

        grdSoggettiFabbricatiDatiMetrici.DataSource = Nothing
        lblNumeroSoggettiFabbricatiDatiMetrici.Text = "Selezionare un fabbricato"

        grdSoggettiFabbricatiSoggetti.DataSource = Nothing
        lblNumeroSoggettiFabbricatiSoggetti.Text = "Selezionare un fabbricato"

    End Sub

    Private Sub grdSoggettiFabbricati_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdSoggettiFabbricati.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Same Enter-to-double-click route, opening metrics and owners for the selected
            ' building of the subject tab.
            grdSoggettiFabbricati_CellDoubleClick(sender, New DataGridViewCellEventArgs(0, 0))
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub grdSoggettiFabbricati_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSoggettiFabbricati.CellDoubleClick

        If grdSoggettiFabbricati.SelectedRows.Count > 0 And e.RowIndex >= 0 Then

            Try

                ' The metrics lookup runs first, so if it throws, the owners grid stays empty for
                ' this opening.
                SoggettiFabbricatiDatiMetriciCerca()
                If grdSoggettiFabbricatiDatiMetrici.DataSource IsNot Nothing Then SettaGrigliaSoggettiFabbricatiDatiMetrici()

                SoggettiFabbricatiSoggettiCerca()
                If grdSoggettiFabbricatiSoggetti.DataSource IsNot Nothing Then SettaGrigliaSoggettiFabbricatiSoggetti()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        End If

    End Sub

    Private Sub grdSoggettiFabbricati_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSoggettiFabbricati.SelectionChanged

        ' A different building under the same subject clears only the two grids that depend on it;
        ' grdSoggettiFabbricati itself keeps its rows.
        grdSoggettiFabbricatiDatiMetrici.DataSource = Nothing
        lblNumeroSoggettiFabbricatiDatiMetrici.Text = "Selezionare un fabbricato"

        grdSoggettiFabbricatiSoggetti.DataSource = Nothing
        lblNumeroSoggettiFabbricatiSoggetti.Text = "Selezionare un fabbricato"

    End Sub

    Private Sub btnEsportaCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsportaCSV.Click

        ' The export dialog receives the grid's current data source as it is, which is the last
        ' completed building search. When no search has bound data, a hint is shown instead.
        If grdFabbricati.DataSource IsNot Nothing Then

            Using frm As New frmEsportCSV
                frm.DatiExport = grdFabbricati.DataSource
                frm.TipoEsportDati = frmEsportCSV.TipoEsport.Fabbricati
                frm.ShowDialog()
            End Using

        Else

            MessageBox.Show("Fare click sul pulsante Cerca per caricare i dati da esportare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    Private Sub btnFabbricatoRiepilogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFabbricatoRiepilogo.Click

        If grdFabbricati.SelectedRows.Count > 0 Then

            ' The selected building's Uiu_Id gives a file name through FabbricatoStampaDettaglio.
            ' The viewer gets that name before VisualizzaDocumento is called and is then shown
            ' modally, and Using disposes it once the dialog closes.
            Dim strFile As String = mgrEsplora.FabbricatoStampaDettaglio(grdFabbricati.SelectedRows(0).Cells("Uiu_Id").Value.ToString)
            Using frm As New frmStampaGriglie
                frm.NomeFile = strFile
                frm.VisualizzaDocumento()

                frm.ShowDialog()
            End Using

        Else

            MessageBox.Show("Selezionare un fabbricato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

End Class
