Imports System.Windows.Forms.DockStyle

Public Class cntTabWizard


    ''' <summary>
    ''' Ctrl+Tab, Ctrl+PageDown and Ctrl+PageUp are flagged handled; the Control bit is tested in
    ''' KeyData because KeyCode carries no modifiers.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal ke As System.Windows.Forms.KeyEventArgs)
        If ke.KeyCode = Keys.Tab AndAlso (ke.KeyData And Keys.Control) <> 0 Then ke.Handled = True
        If ke.KeyCode = Keys.PageDown AndAlso (ke.KeyData And Keys.Control) <> 0 Then ke.Handled = True
        If ke.KeyCode = Keys.PageUp AndAlso (ke.KeyData And Keys.Control) <> 0 Then ke.Handled = True
    End Sub

End Class
