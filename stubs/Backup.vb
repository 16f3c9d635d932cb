' Stand-in for the maker's backup window: it copies the database file in use into a folder that the
' user picks, under a name that carries the date and time of the copy.
Imports System.Drawing

Namespace Backup

    Public Class frmBackup
        Inherits Form

        Public ReadOnly txtCartella As New TextBox With {.Location = New Point(12, 30), .Width = 330}
        Public ReadOnly btnSfoglia As New Button With {.Text = "Sfoglia...", .Location = New Point(350, 28)}
        Public ReadOnly btnEsegui As New Button With {.Text = "Esegui backup", .Location = New Point(230, 66), .Width = 110}
        Public ReadOnly btnChiudi As New Button With {.Text = "Chiudi", .Location = New Point(350, 66), .DialogResult = DialogResult.Cancel}

        Public Sub New()
            Text = "Backup del database"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(440, 104)
            Controls.Add(New Label With {.Text = "Cartella in cui copiare il database", .Location = New Point(12, 12), .AutoSize = True})
            Controls.AddRange({txtCartella, btnSfoglia, btnEsegui, btnChiudi})
            CancelButton = btnChiudi
            AddHandler btnSfoglia.Click, AddressOf btnSfoglia_Click
            AddHandler btnEsegui.Click, AddressOf btnEsegui_Click
        End Sub

        ''' <summary>The stand-in copies the database in use whatever the product type it is given.</summary>
        Public Sub Init(tipo As LicenseManager.ProductInfo.ProductType)
        End Sub

        ''' <summary>Copies the database in use into the folder as &lt;name&gt;_yyyyMMdd_HHmmss&lt;ext&gt; and returns the copy's path.</summary>
        Public Function EseguiBackup(cartella As String) As String
            Dim origine As String = LicenseManager.ProductConfiguration.Current.NomeDatabase
            Dim copia As String = Path.Combine(cartella, Path.GetFileNameWithoutExtension(origine) & "_" & Date.Now.ToString("yyyyMMdd_HHmmss") & Path.GetExtension(origine))
            File.Copy(origine, copia)
            Return copia
        End Function

        Private Sub btnSfoglia_Click(sender As Object, e As EventArgs)
            Using dlg As New FolderBrowserDialog
                If dlg.ShowDialog(Me) = DialogResult.OK Then txtCartella.Text = dlg.SelectedPath
            End Using
        End Sub

        Private Sub btnEsegui_Click(sender As Object, e As EventArgs)
            Try
                MessageBox.Show("Backup eseguito in:" & vbCrLf & EseguiBackup(txtCartella.Text), "Backup", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Backup non riuscito: " & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

    End Class

End Namespace
