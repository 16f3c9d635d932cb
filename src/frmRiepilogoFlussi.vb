' Shows imported flows in two grids, one filled from TarsuEsplora and one from Planimetrie, each
' with a label giving its row count. Loading fills both grids first and only then sets column
' widths and headers. Each delete button asks for confirmation, deletes the flow of every selected
' row by its IDImport value, then reloads both grids so the counts stay current.
Imports Orm

Public Class frmRiepilogoFlussi

    Public Sub CaricaRiepilogo()
        Fn.GrigliaRiempi(grdRiepilogoFlussiDatiMetriciTarsu, New TarsuEsplora().OttieniRiepilogoFlussi())
        ' The label takes the row count of the grid just filled, so it matches whatever the query
        ' returned.
        lblNumeroFlussiImportati.Text = grdRiepilogoFlussiDatiMetriciTarsu.Rows.Count.ToString()
        ' The requested columns must include IDImport, DataImportazione and NumeroRighe, because
        ' the layout code and the delete handler look them up by name.
        Fn.GrigliaRiempi(Me.grdTracciatoFlussiPlanimetrie, Planimetrie.RicercaRiepilogoFlussi("IDImport,DataImportazione,NumeroRighe", "DataImportazione"))
        lblTracciatoPlanimetrieNumeroFlussi.Text = grdTracciatoFlussiPlanimetrie.Rows.Count.ToString()

        ' Runs after the fills, because the columns it looks up by name exist only once the grids
        ' are bound.
        SettaGrigliaFlussi()
    End Sub

    Public Sub SettaGrigliaFlussi()

        ' These names must match the columns returned by OttieniRiepilogoFlussi, or Columns(name)
        ' returns Nothing and setting Width throws.
        With grdRiepilogoFlussiDatiMetriciTarsu
            .Columns("IDImport").Width = 110
            .Columns("IDImport").HeaderText = "Codice Flusso"
            .Columns("DescrizioneTipoImport").Width = 125
            .Columns("DescrizioneTipoImport").HeaderText = "Tipo import"
            .Columns("DataIniziale").Width = 100
            .Columns("DataIniziale").HeaderText = "Data iniziale"
            .Columns("N_File").Width = 100
            .Columns("N_File").HeaderText = "N° File"
            .Columns("N_File_Tot").Width = 100
            .Columns("N_File_Tot").HeaderText = "N° Files Totali"
            .Columns("comune").Width = 150
            .Columns("comune").HeaderText = "Comune"
            .Columns("provincia").Width = 70
            .Columns("provincia").HeaderText = "Prov."
            .Columns("cap").Width = 70
            .Columns("cap").HeaderText = "CAP"
        End With

        With grdTracciatoFlussiPlanimetrie
            .Columns("IDImport").HeaderText = "Codice flusso"
            .Columns("IDImport").Width = 110
            .Columns("DataImportazione").HeaderText = "Data importazione"
            .Columns("DataImportazione").Width = 350
            .Columns("NumeroRighe").HeaderText = "Numero righe"
            .Columns("NumeroRighe").Width = 360
        End With

    End Sub

    Private Sub frmRiepilogoFlussi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CaricaRiepilogo()
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaFlusso.Click

        ' AndAlso means the confirmation is shown only when at least one row is selected.
        If grdRiepilogoFlussiDatiMetriciTarsu.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare il flusso selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            For Each row As DataGridViewRow In grdRiepilogoFlussiDatiMetriciTarsu.SelectedRows
                Dim t As New TarsuEsplora()
                t.EliminaFlusso(row.Cells("IDImport").Value.ToString())
            Next
            ' Reloads once after all deletions, refreshing both grids and both labels.
            CaricaRiepilogo()
        End If
    End Sub

    Private Sub btnTracciatoPlanimetrieElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTracciatoPlanimetrieElimina.Click

        If grdTracciatoFlussiPlanimetrie.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare il flusso/i selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            For Each row As DataGridViewRow In grdTracciatoFlussiPlanimetrie.SelectedRows
                Planimetrie.EliminaFlusso(row.Cells("IDImport").Value.ToString())
            Next

            ' Reloads both grids, not just this one, so the other grid's data is fetched again
            ' too.
            CaricaRiepilogo()

        End If
    End Sub

End Class
