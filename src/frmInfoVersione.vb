''' <summary>
''' Version-only dialog that fills lblVersione on load by joining RisorseGlobali.RELEASE and
''' VERSIONE with a dot, then adding BUILD after the word Build; OK closes it.
''' </summary>
Public Class frmInfoVersione
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub frmInfoVersione_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Same string as frmInfo, for example "v. 4.1 Build 15".
        lblVersione.Text = "v. " & RisorseGlobali.RELEASE & "." & RisorseGlobali.VERSIONE & " Build " & RisorseGlobali.BUILD
    End Sub
End Class
