' At startup, checks the license and product configuration, applies first-login updates, then
' initializes both database connections; if any step throws, startup is cancelled. The updates run
' once for each shared license entry, with that entry activated and connections re-initialized
' first, or once when there are no entries.
Imports Microsoft.VisualBasic.ApplicationServices

Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Try
                If Not LicenseManager.License.Validate(CInt("11"), False) Then
                    ' An empty message makes the catch cancel startup without showing a message
                    ' box.
                    Throw New Exception("")
                End If

                If Not LicenseManager.ProductConfiguration.Check() Then
                    Throw New Exception("")
                End If

                ApplicaAggiornamentiPrimaLogin()

                Dichiarazioni.InizializzaConnessioneDatabase()
                Dichiarazioni.InizializzaConnessioneDatabaseProdotti()
            Catch ex As Exception
                ' Setting Cancel ends the application instead of continuing startup.
                e.Cancel = True
                If ex.Message <> "" Then
                    MessageBox.Show("Si è verificato il seguente errore:" & vbCrLf & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try
        End Sub

        Public Sub ApplicaAggiornamentiPrimaLogin()
            If LicenseManager.ProductConfiguration.Current.ElencoLicenzeComune.Count > 0 Then
                For Each licenzaComune As LicenseManager.ProductConfiguration.LicenzaComune In LicenseManager.ProductConfiguration.Current.ElencoLicenzeComune
                    ' Re-initializing after each activation means the updates run after that
                    ' entry's activation rather than the previous one's.
                    licenzaComune.Utilizza()

                    Dichiarazioni.InizializzaConnessioneDatabase()
                    Dichiarazioni.InizializzaConnessioneDatabaseProdotti()

                    AggiornamentiVersione.ApplicaPrimaLogin()
                Next
            Else
                ' With no shared entries, only the main connection exists before updates; Startup
                ' initializes the products connection afterwards.
                Dichiarazioni.InizializzaConnessioneDatabase()
                AggiornamentiVersione.ApplicaPrimaLogin()
            End If
        End Sub

    End Class

End Namespace
