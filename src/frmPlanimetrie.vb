' Runs a floor-plan search when the form is shown, using the texts of four labels as keys, binds
' the result to the grid, then hides the ID columns and sets headers and widths. The button opens
' the plan of the first selected row through a Planimetrie instance.
Imports System.IO

Public Class frmPlanimetrie


#Region "Eventi Form"
    Private Sub frmPlanimetrie_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        RicercaPlanimetrie()
    End Sub
#End Region

#Region "Metodi Form"


    Public Sub RicercaPlanimetrie()
        Fn.GrigliaRiempi(grdPlanimetrie, Planimetrie.Ricerca(lblSezione.Text, lblFoglio.Text, lblNumero.Text, lblSubalterno.Text))

        ' Columns are addressed by name, so the layout must run after the grid is bound.
        SettaGrigliaPlanimetrie()

    End Sub

    Public Sub SettaGrigliaPlanimetrie()
        ' With no data source the named columns don't exist, so the layout is skipped.
        If Not (grdPlanimetrie.DataSource Is Nothing) Then
            With grdPlanimetrie

                .Columns("IDPlanimetria").Visible = False
                .Columns("fIDImport").Visible = False
                .Columns("Comune").HeaderText = "Comune"
                .Columns("Comune").Width = 120
                .Columns("Identificativo").HeaderText = "Identificativo"
                .Columns("Identificativo").Width = 100
                .Columns("NomeFile").HeaderText = "Nome planimetria"
                .Columns("NomeFile").Width = 120
                .Columns("PercorsoFile").HeaderText = "Percorso file"
                .Columns("PercorsoFile").Width = 560

            End With
        End If
    End Sub


    Private Sub btnPlanimetria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlanimetria.Click
        Try
            Dim pl As Planimetrie = New Planimetrie()
            ' With no row selected, SelectedRows(0) throws, and the Catch below shows the message
            ' in a warning box.
            pl.MostraPlanimetria(grdPlanimetrie.SelectedRows(0).Cells("fIDImport").Value.ToString(), grdPlanimetrie.SelectedRows(0).Cells("NomeFile").Value.ToString())
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub



#End Region

    Private Sub frmPlanimetrie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
