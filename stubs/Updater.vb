' Stand-in for the maker's update check against its update site: the newest build is the one that the
' setting UltimaBuild names (see LicenseManager.Impostazioni); with no such setting no newer build is known.
Namespace Updater.Classi

    Public Class Aggiornamento

        Public Function AggiornamentoDisponibile(build As Integer) As Boolean
            Dim ultimaBuild As Integer
            Return Integer.TryParse(LicenseManager.Impostazioni.Leggi("UltimaBuild"), ultimaBuild) AndAlso ultimaBuild > build
        End Function

        Public Sub ControllaAggiornamento(build As Integer, mostraMessaggi As Boolean)
            If Not mostraMessaggi Then Exit Sub
            If AggiornamentoDisponibile(build) Then
                MessageBox.Show("È disponibile la build " & LicenseManager.Impostazioni.Leggi("UltimaBuild") & " (build in uso: " & build & ").", "Aggiornamenti", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Il programma è aggiornato (build " & build & ").", "Aggiornamenti", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub

    End Class

End Namespace
