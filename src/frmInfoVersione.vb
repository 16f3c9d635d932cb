Public Class frmInfoVersione
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub frmInfoVersione_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Same string as frmInfo, giving "v. 4.1 Build 15"; change both together.
        lblVersione.Text = "v. " & CStr(4) & "." & CStr(1) & " Build " & CStr(15)
    End Sub
End Class
