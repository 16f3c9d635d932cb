' Stand-in for the maker's LicenseManager forms: plain windows built in code that edit the settings of
' the stand-in (see Impostazioni in LicenseManager.vb), take a serial that is never valid here, and show
' the subscription notice.
Imports System.Drawing

Namespace LicenseManager

    ''' <summary>
    ''' A window with one text box per setting (named "txt" &amp; key) and Salva/Annulla: Salva writes every
    ''' setting and answers OK, anything else answers Cancel.
    ''' </summary>
    Public MustInherit Class frmModificaImpostazioni
        Inherits Form

        Private ReadOnly campi As New Dictionary(Of String, TextBox)
        Public ReadOnly btnSalva As New Button With {.Text = "Salva", .Location = New Point(250, 10)}
        Public ReadOnly btnAnnulla As New Button With {.Text = "Annulla", .Location = New Point(340, 10), .DialogResult = DialogResult.Cancel}

        Protected Sub New(titolo As String)
            Text = titolo
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(440, 50)
            Dim pulsanti As New Panel With {.Dock = DockStyle.Bottom, .Height = 44}
            pulsanti.Controls.AddRange({btnSalva, btnAnnulla})
            Controls.Add(pulsanti)
            AcceptButton = btnSalva
            CancelButton = btnAnnulla
            AddHandler btnSalva.Click, AddressOf btnSalva_Click
        End Sub

        Protected Sub AggiungiCampo(chiave As String, etichetta As String)
            Dim y As Integer = 12 + campi.Count * 46
            Controls.Add(New Label With {.Text = etichetta, .Location = New Point(12, y), .AutoSize = True})
            Dim txt As New TextBox With {.Name = "txt" & chiave, .Text = Impostazioni.Leggi(chiave), .Location = New Point(12, y + 18), .Width = 416}
            Controls.Add(txt)
            campi.Add(chiave, txt)
            ClientSize = New Size(440, y + 46 + 50)
        End Sub

        Private Sub btnSalva_Click(sender As Object, e As EventArgs)
            For Each campo As KeyValuePair(Of String, TextBox) In campi
                Impostazioni.Scrivi(campo.Key, campo.Value.Text.Trim)
            Next
            DialogResult = DialogResult.OK
        End Sub

    End Class

    ''' <summary>This program's database file and the folder of its files.</summary>
    Public Class frmConfigurazione
        Inherits frmModificaImpostazioni

        Public Sub New(primaConfigurazione As Boolean)
            MyBase.New(If(primaConfigurazione, "Prima configurazione", "Configurazione"))
            AggiungiCampo("NomeDatabase", "File del database")
            AggiungiCampo("PathFile", "Cartella dei file")
        End Sub

    End Class

    ''' <summary>The database file of each other product of the suite.</summary>
    Public Class frmConfigureConnection
        Inherits frmModificaImpostazioni

        Public Sub New()
            MyBase.New("Connessione ai prodotti")
            For Each tipo As ProductInfo.ProductType In [Enum].GetValues(GetType(ProductInfo.ProductType))
                AggiungiCampo("Prodotto." & tipo.ToString, "Database di " & tipo.ToString)
            Next
        End Sub

    End Class

    ''' <summary>The folder through which the running products exchange actions.</summary>
    Public Class frmConfigureLink
        Inherits frmModificaImpostazioni

        Public Sub New()
            MyBase.New("Collegamento tra i prodotti")
            AggiungiCampo("CartellaLink", "Cartella di collegamento")
        End Sub

    End Class

    ''' <summary>Takes a new serial; no serial is valid here, so confirming always refuses it (Cancel).</summary>
    Public Class frmMailSeriale
        Inherits Form

        Public ReadOnly txtSeriale As New TextBox With {.Location = New Point(12, 30), .Width = 416}
        Public ReadOnly btnConferma As New Button With {.Text = "Conferma", .Location = New Point(250, 66)}
        Public ReadOnly btnAnnulla As New Button With {.Text = "Annulla", .Location = New Point(340, 66), .DialogResult = DialogResult.Cancel}

        Public Sub New()
            Text = "Inserimento nuovo seriale"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(440, 104)
            Controls.Add(New Label With {.Text = "Seriale", .Location = New Point(12, 12), .AutoSize = True})
            Controls.AddRange({txtSeriale, btnConferma, btnAnnulla})
            AcceptButton = btnConferma
            CancelButton = btnAnnulla
            AddHandler btnConferma.Click, AddressOf btnConferma_Click
        End Sub

        Private Sub btnConferma_Click(sender As Object, e As EventArgs)
            MessageBox.Show("Il seriale inserito non è valido.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            DialogResult = DialogResult.Cancel
        End Sub

    End Class

    ''' <summary>The subscription notice, with a button that runs the action it is given and one that closes it.</summary>
    Public Class frmSubscription
        Inherits Form

        Public ReadOnly lblMessaggio As New Label With {.Location = New Point(12, 12), .Size = New Size(416, 60)}
        Public ReadOnly btnAzione As New Button With {.Text = "Esegui backup", .Location = New Point(220, 80), .Width = 110}
        Public ReadOnly btnChiudi As New Button With {.Text = "Chiudi", .Location = New Point(340, 80), .DialogResult = DialogResult.Cancel}
        Private azione As Action

        Public Sub New()
            Text = "Sottoscrizione del servizio"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(440, 118)
            Controls.AddRange({lblMessaggio, btnAzione, btnChiudi})
            CancelButton = btnChiudi
            AddHandler btnAzione.Click, Sub() azione?.Invoke()
            AddHandler btnChiudi.Click, Sub() Close()
        End Sub

        Public Overloads Sub Show(message As String, action As Action, modal As Boolean, owner As Object)
            lblMessaggio.Text = message
            azione = action
            If modal Then
                ShowDialog(TryCast(owner, IWin32Window))
            Else
                Show(TryCast(owner, IWin32Window))
            End If
        End Sub

    End Class

End Namespace
