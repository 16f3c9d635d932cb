' This partial form class prefills the search filters before showing the form modally, fills the
' filter combo boxes from lookup data, and loads the metric room rows for the unit picked in
' either of two grids. ShowDialog picks the search tab from whichever filter group was passed.
' Both search methods read "Uiu_Id" from the grid's first selected row.
Imports System.ComponentModel
Imports System.Data.OleDb

Partial Public Class frmEsploraTarsu
    Inherits LeggiDatiTaresForm

#Region "Eventi Form Esplora"
    ''' <summary>
    ''' If any of cfPiva, cognome or nome is non-blank after trimming, the cadastral filters are
    ''' ignored and tab 1 opens. Otherwise the cadastral values are copied, even when empty, and tab
    ''' 0 opens.
    ''' </summary>
    Public Overloads Function ShowDialog(own As Form, ByVal cfPiva As String, cognome As String, nome As String, filtroSez As String, filtroFog As String, filtroNum As String, filtroSub As String) As System.Windows.Forms.DialogResult
        'Se passato cf, popolo il filtro e renderizzo
        If cfPiva.Trim() <> "" Or cognome.Trim() <> "" Or nome.Trim() <> "" Then
            'Compilo i filtri
            Me.txtFiltroCodiceFiscale.Text = cfPiva
            Me.txtFiltroNome.Text = nome
            ' The surname goes into the denominazione box.
            Me.txtFiltroDenominazione.Text = cognome
            Me.tabRicerca.SelectedIndex = 1
        Else
            'Filtro foglio, sezione et similia
            Me.txtFiltroSezione.Text = filtroSez
            Me.txtFiltroFoglio.Text = filtroFog
            Me.txtFiltroNumero.Text = filtroNum
            Me.txtFiltroSubalterno.Text = filtroSub
            Me.tabRicerca.SelectedIndex = 0
        End If

        own.Activate()
        own.BringToFront()
        Return MyBase.ShowDialog(own)
    End Function

#End Region


#Region "Procedure aggiuntive"

    Public Sub CaricaCombo()
        Dim tipoImp As New TipoImport()
        Fn.ComboRiempi(Me.cmbFiltroCategoria, Me.mgrEsplora.OttieniCategorie(), "DescrizioneCategoria", "ID", True, True)

        ' Cerca is called once per combo, so each combo is bound to its own result.
        Fn.ComboRiempi(Me.cmbFiltroFabbricatiBancaDati, tipoImp.Cerca(), "DescrizioneTipoImport", "IDTipoImport", True, True)
        Fn.ComboRiempi(Me.cmbFiltroSoggettiBancaDati, tipoImp.Cerca(), "DescrizioneTipoImport", "IDTipoImport", True, True)

        Fn.ComboRiempi(Me.cmbFiltroRaggruppamentiCategoria, Me.mgrEsplora.OttieniRaggruppamenti(), "DescrizioneRaggruppamento", "IDRaggruppamento", True, True)
    End Sub

    Public Sub FabbricatiDatiMetriciCerca()
        ' At least one row must be selected, or SelectedRows(0) fails.
        Dim table As DataTable = Me.mgrEsplora.FabbricatiDatiMetriciRicerca(Me.grdFabbricati.SelectedRows(0).Cells("Uiu_Id").Value.ToString())
        Fn.GrigliaRiempi(Me.grdFabbricatiDatiMetrici, table)
        ' For example, 3 returned rows display "3 ambienti trovati".
        Me.lblNumeroFabbricatiDatiMetrici.Text = table.Rows.Count & " ambienti trovati"
    End Sub

    Public Sub SoggettiFabbricatiDatiMetriciCerca()
        ' This is the same lookup as FabbricatiDatiMetriciCerca, but driven by the subject's
        ' buildings grid.
        Dim table As DataTable = Me.mgrEsplora.FabbricatiDatiMetriciRicerca(Me.grdSoggettiFabbricati.SelectedRows(0).Cells("Uiu_Id").Value.ToString())
        Fn.GrigliaRiempi(Me.grdSoggettiFabbricatiDatiMetrici, table)
        Me.lblNumeroSoggettiFabbricatiDatiMetrici.Text = table.Rows.Count & " ambienti trovati"
    End Sub

#End Region

End Class
