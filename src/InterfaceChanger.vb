' Sets a form's background colour from the licensed edition. SetInterface marshals the work onto
' the form's UI thread with Invoke, and SetStandardInterface then picks one of three HTML colour
' constants by comparing the license bundle type.
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Public Class InterfaceChanger
    Const AccertaTuBackColor As String = "#ffffff"
    Const GallarexEnterpriseBackColor As String = "#daffdb"
    Const GallarexBackColor As String = "#fffdda"

    Enum FormTypes As Integer
        Standard = 0
    End Enum

    Public Shared Sub SetInterface(ByVal form As Form, ByVal type As FormTypes)
        Select Case type
            Case InterfaceChanger.FormTypes.Standard
                ' Invoke blocks until the UI thread has run the lambda, so the form needs a
                ' created window handle. A type other than Standard does nothing.
                form.Invoke(Sub() SetStandardInterface(form))

        End Select
    End Sub

    Private Shared Sub SetStandardInterface(ByVal form As Form)
        ' Any edition other than the two named here gets the Gallarex colour.
        If LicenseManager.License.GetLicenseType = LicenseManager.License.BundleType.AccertaTu Then
            form.BackColor = ColorTranslator.FromHtml(AccertaTuBackColor)
        ElseIf LicenseManager.License.GetLicenseType = LicenseManager.License.BundleType.GallarexEnterprise Then
            form.BackColor = ColorTranslator.FromHtml(GallarexEnterpriseBackColor)
        Else
            form.BackColor = ColorTranslator.FromHtml(GallarexBackColor)
        End If
    End Sub
End Class
