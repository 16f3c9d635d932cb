Imports LeggiDatiTares.Tests.Ambiente

''' <summary>
''' The start and the main window behind the licence check, through the program's own forms: login and logout,
''' labels and municipal licences, password change, licence and backup, configuration, update check, about windows, manual.
''' </summary>
Public Class MainTests

    ''' <summary>
    ''' Fills in and clicks without waiting, so a refused login leaves the form open and the caller
    ''' checks what happened.
    ''' </summary>
    Private Shared Sub Entra(login As frmLogin, password As String)
        login.Show()
        login.txtUsername.Text = "admin"
        login.txtPassword.Text = password
        login.btnEntra.PerformClick()
    End Sub

    ''' <summary>Logs in as the README's user and waits for frmMain's subscription check: its notice, then the serial window.</summary>
    Private Shared Function Accedi(Optional login As frmLogin = Nothing) As frmMain
        ' In a fresh Ambiente the admin user's password is "admin"; a new login form is made only
        ' when the caller passes none.
        Entra(If(login, New frmLogin), "admin")
        ' The main window is returned only once the subscription notice is open, so every caller
        ' starts after the licence check.
        Attendi(Function() Application.OpenForms.OfType(Of LicenseManager.frmSubscription).Any)
        Return Application.OpenForms.OfType(Of frmMain).Single
    End Function

    <Fact>
    Public Sub AccessoMostraUtenteProdottoEnteELicenzeComunaliEDalLogoutSiTornaAlLogin()
        ' Each entry pairs a municipal licence with its database file as name|file; the first is
        ' selected at start.
        Using amb As New Ambiente("LicenzaComune=Torino|LeggiDatiTares.db", "LicenzaComune=Milano|Milano.db")
            Dim milano As String = amb.NuovoDatabase("Milano.db")
            ' Rispondi runs the action and answers, in order, each window that opens: Ok for the
            ' two refused logins, Annulla for the serial window and Si for the logout question,
            ' matching finestre below.
            Rispondi(Sub()
                         Dim login As New frmLogin
                         ' A wrong and an empty password get the same refusal message, and the
                         ' login form stays up.
                         Entra(login, "sbagliata")
                         Entra(login, "")
                         Assert.True(login.Visible)
                         Assert.Empty(Application.OpenForms.OfType(Of frmMain))

                         Dim principale As frmMain = Accedi(login)
                         Assert.False(login.Visible)
                         ' The login form is kept in RisorseGlobali.frmLogIn, and that same form
                         ' is the one shown again after logout.
                         Assert.Same(login, RisorseGlobali.frmLogIn)
                         Assert.StartsWith("Utente attualmente connesso:admin in data ", principale.lblDescrizioneLogIn.Text)
                         Assert.Equal("LeggiDatiTARES v. 4.1 Build 15", principale.Text)
                         Assert.Equal("Prodotto concesso in licenza all'ente: Comune di Prova", principale.lblInfoLicenza.Text)
                         Dim licenze = principale.tlsiLicenza.DropDownItems.Cast(Of ToolStripMenuItem).ToList
                         Assert.Equal({"Torino", "Milano"}, licenze.Select(Function(l) l.Text))
                         ' The selected licence is shown in upper case although the menu item
                         ' reads Torino.
                         Assert.Equal("Licenza Selezionata: TORINO", principale.lblLicenzaSelezionata.Text)

                         ' Picking the second licence unchecks the first and points
                         ' Dichiarazioni.DB at the path NuovoDatabase returned for Milano.db.
                         licenze(1).PerformClick()
                         Assert.Equal({False, True}, licenze.Select(Function(l) l.Checked))
                         Assert.Equal(milano, Dichiarazioni.DB.DatabaseName)
                         Assert.Equal("Licenza Selezionata: MILANO", principale.lblLicenzaSelezionata.Text)
                         ' After the switch DatabaseInfo reports version 15, the same number as
                         ' the build in the title.
                         Assert.Equal(15L, amb.Valore("SELECT Versione FROM DatabaseInfo"))

                         ' The Si answer to the logout question disposes the main window and
                         ' brings back the same login form.
                         principale.btnEsci.PerformClick()
                         Assert.True(principale.IsDisposed)
                         Assert.True(login.Visible)
                     End Sub, Ok, Ok, Annulla, Si)
            Assert.Equal({"Nome utente o password non validi", "Nome utente o password non validi", "Inserimento nuovo seriale", "Si è sicuri di voler disconnettere?"}, finestre)
        End Using
    End Sub

    <Fact>
    Public Sub CambioPasswordControllaICampiESalvaLaNuova()
        Using New Ambiente
            ' The serial window is cancelled, the handler fills the password form, and each of its
            ' seven clicks raises one message answered Ok.
            Rispondi(Sub() Accedi().CambioPasswordToolStripMenuItem.PerformClick(),
                     Annulla,
                     Sub(f)
                         Dim cambio = DirectCast(f, frmModificaPassword)
                         ' Each entry is old|new|confirm; in turn they give an empty old, an empty
                         ' new, a three-character new, an empty confirm, a mismatch and a wrong
                         ' old password.
                         For Each prova As String In {"||", "admin||", "admin|abc|abc", "admin|abcd|", "admin|abcd|abce", "altra|abcd|ABCD", "ADMIN|Nuova|nuova"}
                             cambio.txtVecchiaPassword.Text = prova.Split("|"c)(0)
                             cambio.txtNuovaPassword.Text = prova.Split("|"c)(1)
                             cambio.txtConfermaNuovaPassword.Text = prova.Split("|"c)(2)
                             cambio.btnSalvaModifiche.PerformClick()
                         Next
                     End Sub, Ok, Ok, Ok, Ok, Ok, Ok, Ok)
            Assert.Equal({"Inserimento nuovo seriale", "Modifica password utente", "Immettere la vecchia password", "Immettere la nuova password",
                          "La nuova password deve essere di almeno quattro caratteri", "Immettere la nuova password di conferma",
                          "La nuova password e la password di conferma devono coincidere", "Vecchia password non valida", "Password modificata con successo"}, finestre)
            ' The last entry passes with the old password in upper case and new and confirm
            ' differing only in case, and the stored password reads back as lower case "nuova".
            Assert.Equal("nuova", Sicurezza.Password)
            Assert.True(Sicurezza.ControllaUsername("admin", "nuova"))
        End Using
    End Sub

    <Fact>
    Public Sub LaLicenzaRifiutaIlSerialeEDalSuoAvvisoSiCopiaIlDatabase()
        Using amb As New Ambiente
            Dim cartella As String = Directory.CreateDirectory(Path.Combine(amb.Cartella, "Copie")).FullName
            Rispondi(Sub()
                         Dim principale As frmMain = Accedi()
                         Dim avviso = Application.OpenForms.OfType(Of LicenseManager.frmSubscription).Single
                         ' With no valid licence only the notice appears; the main window stays
                         ' open.
                         Assert.Equal("Nessuna licenza valida per LeggiDatiTARES: inserire un nuovo seriale.", avviso.lblMessaggio.Text)
                         Assert.False(principale.IsDisposed)
                         ' The action button opens the serial form handled next; its invalid
                         ' serial is answered Ok, and the backup form follows.
                         avviso.btnAzione.PerformClick()
                     End Sub,
                     Sub(f)
                         DirectCast(f, LicenseManager.frmMailSeriale).txtSeriale.Text = "ABCD-1234"
                         DirectCast(f, LicenseManager.frmMailSeriale).btnConferma.PerformClick()
                     End Sub, Ok,
                     Sub(f)
                         ' The backup goes into the empty folder made above, so exactly one file
                         ' must appear there.
                         DirectCast(f, Backup.frmBackup).txtCartella.Text = cartella
                         DirectCast(f, Backup.frmBackup).btnEsegui.PerformClick()
                         DirectCast(f, Backup.frmBackup).btnChiudi.PerformClick()
                     End Sub, Ok)
            Dim copia As String = Directory.GetFiles(cartella).Single
            ' The success message carries the full path of the copy after a line break.
            Assert.Equal({"Inserimento nuovo seriale", "Il seriale inserito non è valido.", "Backup del database", "Backup eseguito in:" & vbCrLf & copia}, finestre)
            ' Byte-for-byte comparison shows the backup is an exact copy of the test database.
            Assert.Equal(File.ReadAllBytes(amb.Database), File.ReadAllBytes(copia))
        End Using
    End Sub

    <Fact>
    Public Sub LeFinestreDiConfigurazioneSalvanoLeImpostazioni()
        Using amb As New Ambiente
            ' The configuration form is given the bare name Altro.db, which must resolve to the
            ' path NuovoDatabase returned here.
            Dim altro As String = amb.NuovoDatabase("Altro.db")
            Rispondi(Sub()
                         Dim principale As frmMain = Accedi()
                         principale.mnuFileConfigurazioneIniziale.PerformClick()
                         Assert.Equal(altro, Dichiarazioni.DB.DatabaseName)
                         principale.mnuFileConnessioneProdotti.PerformClick()
                         principale.mnuFileCollegamentoProdotti.PerformClick()
                     End Sub, Annulla,
                     Sub(f)
                         ' Controls(name) searches only the form's direct children, and
                         ' "txtProdotto.Docfa" is one control name containing a dot.
                         f.Controls("txtNomeDatabase").Text = "Altro.db"
                         DirectCast(f, LicenseManager.frmConfigurazione).btnSalva.PerformClick()
                     End Sub,
                     Sub(f)
                         f.Controls("txtProdotto.Docfa").Text = "Docfa.db"
                         DirectCast(f, LicenseManager.frmConfigureConnection).btnSalva.PerformClick()
                     End Sub,
                     Sub(f)
                         f.Controls("txtCartellaLink").Text = "Collegamento"
                         DirectCast(f, LicenseManager.frmConfigureLink).btnSalva.PerformClick()
                     End Sub)
            Assert.Equal({"Inserimento nuovo seriale", "Configurazione", "Connessione ai prodotti", "Collegamento tra i prodotti"}, finestre)
            ' The relative name Docfa.db comes back as a full path in the test folder.
            Assert.Equal(Path.Combine(amb.Cartella, "Docfa.db"), LicenseManager.ProductConnection.GetProductConnection(LicenseManager.ProductInfo.ProductType.Docfa))
            Assert.Equal("Collegamento", LicenseManager.Impostazioni.Leggi("CartellaLink"))
        End Using
    End Sub

    <Fact>
    Public Sub ControlloAggiornamentiDallUltimaBuildInformazioniSullaVersioneEManuale()
        ' This setting makes the update check see build 16 against the running build 15; lowering
        ' it to 15 later gives the up-to-date message.
        Using New Ambiente("UltimaBuild=16")
            Dim versioni As New List(Of String)
            ' Records the version label and closes the window so the action can carry on.
            Dim leggiVersione As Action(Of Form) = Sub(f)
                                                       versioni.Add(f.Controls("lblVersione").Text)
                                                       f.Close()
                                                   End Sub
            Rispondi(Sub()
                         Dim principale As frmMain = Accedi()
                         principale.btnControllaAggiornamenti.PerformClick()
                         LicenseManager.Impostazioni.Scrivi("UltimaBuild", "15")
                         principale.btnControllaAggiornamenti.PerformClick()
                         principale.InformazioniSulProgrammaToolStripMenuItem.PerformClick()
                         principale.mnuInfoVersione.PerformClick()
                     End Sub, Annulla, Ok, Ok, leggiVersione, leggiVersione)
            Assert.Equal({"Inserimento nuovo seriale", "È disponibile la build 16 (build in uso: 15).", "Il programma è aggiornato (build 15).", "Info su...", "Info sulla versione"}, finestre)
            ' Both about windows show the same version text, which matches the title without the
            ' product name.
            Assert.Equal({"v. 4.1 Build 15", "v. 4.1 Build 15"}, versioni)
            ' The manual must exist under Documents beside the executable.
            Assert.True(File.Exists(Path.Combine(Fn.ExePath, "Documents\Manuale_operativo_LeggiDatiTARES.pdf")))
        End Using
    End Sub

End Class
