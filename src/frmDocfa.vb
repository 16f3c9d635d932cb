' Loads the DOCFA records that match the property identifiers held in the form's labels, and for
' the selected record it shows the related floor plans in a second grid. When the form is shown,
' grdDocfa is filled, its columns are formatted and its first row is selected. Each selection
' change in grdDocfa re-runs the floor-plan search, keyed by that row's hidden fIDImportIDDocfa
' cell. The two buttons read key cells from the selected row of each grid and pass them to Docfa
' to open the PDF or the floor plan, and any exception is shown as a message. Every column name
' used by the formatting and button code must appear in the tables returned by the Docfa queries.
Partial Public Class frmDocfa

    Private Sub frmDocfa_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Call CaricaInformazioniDocfa()
    End Sub

    ''' <summary>
    ''' The five labels must already hold the property identifiers, because they are the only search
    ''' input.
    ''' </summary>
    Public Sub CaricaInformazioniDocfa()
        Dim _objDocfa As New Docfa()

        Call Fn.GrigliaRiempi(grdDocfa, _objDocfa.CercaDocfaImmobile(Me.lblSezione.Text, Me.lblFoglio.Text, Me.lblNumero.Text, Me.lblDenominatore.Text, Me.lblSubalterno.Text))

        ' Formatting runs after filling because it addresses columns by name, and a name missing
        ' from the result would throw.
        Call SettaGrigliaDocfa()

        ' Selecting row 0 raises SelectionChanged, so the floor plans for the first DOCFA load
        ' without a click. An empty result skips this, which avoids indexing a row that does not
        ' exist.
        If grdDocfa.Rows.Count > 0 Then
            grdDocfa.Rows(0).Selected = True
        End If

    End Sub

    Public Sub RicercaPlanimetrie()
        ' With no selection the floor-plan grid is cleared rather than left showing another
        ' DOCFA's plans. Formatting is skipped because there are no columns to format.
        If grdDocfa.SelectedRows.Count = 0 Then
            grdPlanimetrie.DataSource = Nothing
        Else
            Dim _objDocfa As New Docfa()
            ' The first string lists the columns to fetch. It must include every name that
            ' SettaGrigliaPlanimetrie and the floor-plan button read.
            Call Fn.GrigliaRiempi(grdPlanimetrie, _objDocfa.RicercaPlanimetrie("Schede.fIDImport,DatiCensuari.SezioneUrbana,DatiCensuari.Foglio,DatiCensuari.Numero,DatiCensuari.Subalterno,Schede.NomeFilePlanimetrico,Schede.NumeroScheda,Schede.Scala", "DatiCensuari.SezioneUrbana,DatiCensuari.Foglio,DatiCensuari.Numero,DatiCensuari.Subalterno", grdDocfa.SelectedRows(0).Cells("fIDImportIDDocfa").Value.ToString))
            Call SettaGrigliaPlanimetrie()
        End If


    End Sub

#Region "Setta griglie"

    ''' <summary>
    ''' Both hidden columns are still read: fIDImportIDDocfa keys the floor-plan search and
    ''' fIDImport is passed to MostraPDFDocfa.
    ''' </summary>
    Public Sub SettaGrigliaDocfa()
        With grdDocfa
            .Columns.Item("fIDImportIDDocfa").Visible = False
            .Columns.Item("fIDImport").Visible = False

            .Columns.Item("fIDDocfa").HeaderText = "Prot.Docfa"
            .Columns.Item("fIDDocfa").Width = 75

            .Columns.Item("DescrizioneVariazione").HeaderText = "Tipo Variazione"
            .Columns.Item("DescrizioneVariazione").Width = 140

            .Columns.Item("DataRealizzazioneVariazione").HeaderText = "Data Variaz."
            .Columns.Item("DataRealizzazioneVariazione").Width = 95

            .Columns.Item("NumeroMappale").HeaderText = "Num.Mappale"
            .Columns.Item("NumeroMappale").Width = 90

            .Columns.Item("DataMappale").HeaderText = "Data Mappale"
            .Columns.Item("DataMappale").Width = 100
        End With
    End Sub

    ''' <summary>
    ''' fIDImport is hidden but is still passed, together with NomeFilePlanimetrico and
    ''' NumeroScheda, to MostraPlanimetria.
    ''' </summary>
    Public Sub SettaGrigliaPlanimetrie()
        With grdPlanimetrie
            .Columns.Item("fIDImport").Visible = False

            .Columns.Item("SezioneUrbana").HeaderText = "Sezione"
            .Columns.Item("SezioneUrbana").Width = 50

            .Columns.Item("Foglio").HeaderText = "Foglio"
            .Columns.Item("Foglio").Width = 50

            .Columns.Item("Numero").HeaderText = "Numero"
            .Columns.Item("Numero").Width = 50

            .Columns.Item("Subalterno").HeaderText = "Subalterno"
            .Columns.Item("Subalterno").Width = 70

            .Columns.Item("NomeFilePlanimetrico").HeaderText = "Planimetria"
            .Columns.Item("NomeFilePlanimetrico").Width = 176

            .Columns.Item("NumeroScheda").HeaderText = "Nr.Scheda"
            .Columns.Item("NumeroScheda").Width = 60

            .Columns.Item("Scala").HeaderText = "Scala"
            .Columns.Item("Scala").Width = 45
        End With
    End Sub

#End Region

    Private Sub grdDocfa_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDocfa.SelectionChanged
        Call RicercaPlanimetrie()
    End Sub

    Private Async Sub btnDocfaGeneraPdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocfaGeneraPdf.Click
        If grdDocfa.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una riga corrispondente al DOCFA da visualizzare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' The button is disabled before the synchronous call, so it cannot start a second PDF
        ' while the first is being produced.
        CType(sender, Button).Enabled = False

        Try
            Dim _objDocfa As New Docfa
            _objDocfa.MostraPDFDocfa(grdDocfa.SelectedRows(0).Cells("fIDImport").Value.ToString, grdDocfa.SelectedRows(0).Cells("fIDDocfa").Value.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The button stays disabled for 2 more seconds while the window keeps answering, so clicks
        ' made meanwhile are dropped. It also waits when MostraPDFDocfa throws, because the Catch
        ' does not return.
        Await Task.Delay(2000)

        ' The button is re-enabled only here, after the delay, whether the Try succeeded or
        ' failed.
        CType(sender, Button).Enabled = True

    End Sub

    Private Sub btnDocfaPlanimetrie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocfaPlanimetrie.Click
        If grdPlanimetrie.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una riga corrispondente alla planimetria da visualizzare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Unlike the PDF button, this handler neither disables the button nor waits, so each click
        ' calls MostraPlanimetria again.
        Try
            Dim _objDocfa As New Docfa

            _objDocfa.MostraPlanimetria(grdPlanimetrie.SelectedRows(0).Cells("fIDImport").Value.ToString, grdPlanimetrie.SelectedRows(0).Cells("NomeFilePlanimetrico").Value.ToString, grdPlanimetrie.SelectedRows(0).Cells("NumeroScheda").Value.ToString)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
End Class
