''' <summary>
''' Shows a file in the embedded WebBrowser and prints it. Callers set NomeFile and then call
''' VisualizzaDocumento, which navigates only for a non-empty name, so an empty name leaves the
''' current page showing. The print button prints whatever page is loaded.
''' </summary>
Public Class frmStampaGriglie
    Dim mNomeFile As String

    Private Sub frmStampaGriglie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Public Sub VisualizzaDocumento()
        If NomeFile <> "" Then
            webBrowser.Url = New Uri(NomeFile)
        End If
    End Sub

    Private Sub btnStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa.Click
        webBrowser.ShowPrintDialog()
    End Sub

    Public Property NomeFile() As String
        Get
            Return Me.mNomeFile
        End Get
        Set(ByVal value As String)
            mNomeFile = value
        End Set
    End Property
End Class
