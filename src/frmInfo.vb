''' <summary>
''' Information dialog: on load it appends a heading and contact lines after any existing text in
''' richTextBox1, then builds the version label from RisorseGlobali values; the OK button closes it.
''' </summary>
Public Class frmInfo

    Private Sub frmInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        richTextBox1.Text &= _
         "MISANOR" & vbCrLf & vbCrLf & _
         "Telefono:   0123456789" & vbCrLf & _
         "Mail:           assistenza@helpdesk.example"

        lblVersione.Text = "v. " & RisorseGlobali.RELEASE & "." & RisorseGlobali.VERSIONE & " Build " & RisorseGlobali.BUILD
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub
End Class
