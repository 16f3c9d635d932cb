Imports System.ComponentModel

Public Class cntMaskedDateTimePicker

    ''' <summary>
    ''' Each change of the picker's value writes the date to the masked box in the current culture's
    ''' short date format, so the box mirrors the picker.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        Me.MaskedTextBox1.Text = Me.DateTimePicker1.Value.ToShortDateString
    End Sub

    <Browsable(False)> _
    Public Overrides Property Text() As String
        Get
            ' A masked box holding only its separators trims to "/  /", and that case is reported
            ' as an empty string instead of the raw mask text.
            If Me.MaskedTextBox1.Text.Trim = "/  /" Then
                Return ""
            End If
            Return Me.MaskedTextBox1.Text
        End Get
        Set(value As String)
            Me.MaskedTextBox1.Text = value
        End Set
    End Property

    Private Sub MaskedDateTimePicker_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When the OS major version is below 6, the picker is made 15 pixels narrower.
        If Environment.OSVersion.Version.Major < 6 Then
            With Me.DateTimePicker1
                .Width = .Width - 15
            End With
        End If
    End Sub

    ''' <summary>
    ''' Focus given to the control itself is passed straight on to the masked box.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(e As EventArgs)
        Me.MaskedTextBox1.Focus()
    End Sub

    ''' <summary>
    ''' Copying again on CloseUp refreshes the box even when the chosen date equals the current
    ''' value, because ValueChanged does not fire then.
    ''' </summary>
    Private Sub DateTimePicker1_CloseUp(sender As Object, e As EventArgs) Handles DateTimePicker1.CloseUp
        Me.MaskedTextBox1.Text = Me.DateTimePicker1.Value.ToShortDateString
    End Sub
End Class
