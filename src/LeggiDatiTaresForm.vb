''' <summary>
''' Base class of every form of the program: on loading it applies the standard interface colours.
''' </summary>
Public Class LeggiDatiTaresForm
    Inherits Form

    Private Sub LeggiDatiTaresForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        InterfaceChanger.SetInterface(Me, InterfaceChanger.FormTypes.Standard)
    End Sub

End Class
