Public Class frmLogin

    ''' <summary>
    ''' On valid credentials the form stays hidden in RisorseGlobali.frmLogIn while frmMain is open:
    ''' frmMain's logout shows it again, any other close of frmMain ends the program.
    ''' </summary>
    Private Sub btnEntra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEntra.Click
        Try
            If Not Sicurezza.ControllaUsername(txtUsername.Text, txtPassword.Text) Then
                MessageBox.Show("Nome utente o password non validi", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPassword.Clear()
                txtPassword.Focus()
                Exit Sub
            End If
            txtPassword.Clear()
            RisorseGlobali.frmLogIn = Me
            Me.Hide()
            Dim fmain As New frmMain
            fmain.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsci.Click
        Me.Close()
    End Sub

End Class
