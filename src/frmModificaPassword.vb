''' <summary>
''' Lets the user change the password held in Sicurezza. Saving first runs ControllaDati on the
''' three boxes and the old password. Only when it passes is Sicurezza.CambiaPassword called with
''' the current username, old password and new password; then Sicurezza.Password is updated and the
''' form closes.
''' </summary>
Public Class frmModificaPassword

#Region " Inizio Funzioni standard "

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which shows a message, focuses
    ''' the offending box and returns False.
    ''' </summary>
    Public Function ControllaDati() As Boolean
        If txtVecchiaPassword.Text = "" Then
            MessageBox.Show("Immettere la vecchia password", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtVecchiaPassword.Focus()
            Return False
        ElseIf txtNuovaPassword.Text = "" Then
            MessageBox.Show("Immettere la nuova password", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNuovaPassword.Focus()
            Return False
        ElseIf txtNuovaPassword.Text.Trim.Length < 4 Then
            MessageBox.Show("La nuova password deve essere di almeno quattro caratteri", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNuovaPassword.Focus()
            Return False
        ElseIf txtConfermaNuovaPassword.Text = "" Then
            MessageBox.Show("Immettere la nuova password di conferma", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtConfermaNuovaPassword.Focus()
            Return False
        ElseIf txtNuovaPassword.Text.ToLower <> txtConfermaNuovaPassword.Text.ToLower Then
            MessageBox.Show("La nuova password e la password di conferma devono coincidere", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNuovaPassword.Focus()
            Return False
        ElseIf txtVecchiaPassword.Text.ToUpper <> Sicurezza.Password.ToUpper Then
            MessageBox.Show("Vecchia password non valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtVecchiaPassword.Focus()
            Return False
        End If
        Return True
    End Function

    Public Sub SvuotaInterfaccia()
        txtVecchiaPassword.Clear()
        txtNuovaPassword.Clear()
        txtConfermaNuovaPassword.Clear()
    End Sub

#End Region

#Region " Inizio Funzioni Aggiuntive "

#End Region

#Region " Inizio Funzioni WinForm "
    Private Sub btnSalvaModifiche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaModifiche.Click
        Try
            If ControllaDati() Then
                ' The new password is saved trimmed and lowercased, so " Abcd " becomes "abcd".
                ' The next line keeps the in-memory copy equal to it.
                Sicurezza.CambiaPassword(Sicurezza.Username, Sicurezza.Password, txtNuovaPassword.Text.Trim.ToLower)
                Sicurezza.Password = txtNuovaPassword.Text.Trim.ToLower
                MessageBox.Show("Password modificata con successo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End If
        Catch ex As Exception
            ' An exception from saving shows its message and leaves the form open.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub


    Private Sub frmModificaPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub
#End Region

End Class
