' Runs the program's main window. On load it applies version updates first and stops if they fail,
' then prepares the PDF converter, clears the Temp folder, builds the license menu, fills the
' header labels, and starts both the subscription timer and the command worker. Each license menu
' item carries its license in Tag, and choosing one switches the database connections and
' reapplies updates. The worker polls the product link for commands and hands each one to a new
' thread that marshals onto the UI thread to open or raise windows. Closing either returns to the
' login window after a confirmed logout or exits the application.
Imports System.Threading
Imports LicenseManager
Imports Updater.Classi
Imports ICSharpCode.SharpZipLib.Zip
Imports LicenseManager.ProductInfo

Public Class frmMain
    ''' <summary>
    ''' Set to True only by a confirmed logout in Esci_Click; FormClosing reads it to choose between
    ''' showing the login form and exiting the application.
    ''' </summary>
    Dim Disconnetti As Boolean = False

    Private Sub EsciToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsciToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order matters: updates run before anything touches the database, and the license
    ''' selection can switch the database before the version and license labels are filled.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If Not EseguiAggiornamentiVersione() Then Return
        EstraiConvertitorePDF()
        EliminaFileTemporanei()
        InizializzaLicenzeComuni()
        InizializzaInformazioniVersioneLicenzaUtente()
        ' The tick handler is also called directly, so the first subscription check runs at once
        ' instead of after one full timer interval.
        tmrLicenzaSottoscrizione.Start()
        tmrLicenzaSottoscrizione_Tick(sender, e)
        ' Started last, so commands from other programs are handled only once the window has its
        ' license and connection set up.
        bckComandi.RunWorkerAsync()
    End Sub

    Function EseguiAggiornamentiVersione() As Boolean
        Try
            'Aggiornamenti di release, query, allineamento database etc.
            AggiornamentiVersione.Applica()
            Return True
        Catch ex As Exception
            ' Application.Exit is requested on failure, and False stops the caller, because the
            ' rest of the program expects the updates to be applied.
            MessageBox.Show("La procedura di applicazione degli aggiornamenti non è riuscita, il software verrà chiuso, dettagli:" & ex.Message)
            Application.Exit()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The subscription label is left empty when the serial has no expiry date; otherwise it shows
    ''' that date in short format.
    ''' </summary>
    Sub InizializzaInformazioniVersioneLicenzaUtente()
        lblDescrizioneLogIn.Text = "Utente attualmente connesso:" + Sicurezza.Username + " in data " + Date.Now.ToString
        Me.Text = License.CurrentProductInfo.Name & " v. " & RisorseGlobali.RELEASE & "." & RisorseGlobali.VERSIONE & " Build " & RisorseGlobali.BUILD
        lblInfoLicenza.Text = "Prodotto concesso in licenza all'ente: " & License.CurrentSerialInfo.Comune
        lblSubscriptionInformation.Text = If(License.CurrentSerialInfo.ExpireDate.HasValue, $"Servizio valido fino al {License.CurrentSerialInfo.ExpireDate.Value.ToShortDateString()}", String.Empty)
    End Sub

    ''' <summary>
    ''' Only one license stays checked: every item in the drop-down is cleared before the sender is
    ''' checked. The sender's Tag must hold a LicenzaComune, because the DirectCast fails on
    ''' anything else.
    ''' </summary>
    Private Sub itemLicenza_Sub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For Each subLicenza As ToolStripMenuItem In tlsiLicenza.DropDownItems
            subLicenza.Checked = False
        Next
        DirectCast(sender, ToolStripMenuItem).Checked = True
        DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, LicenseManager.ProductConfiguration.LicenzaComune).Utilizza()
        ' Both connections are rebuilt after Utilizza, so they follow the license that has just
        ' been selected.
        InizializzaConnessioneDatabase()
        InizializzaConnessioneDatabaseProdotti()
        SettaInformazioniLicenzaSelezionata()
        ' Version updates run again here so that the newly selected database gets the same
        ' alignment it would get at startup.
        EseguiAggiornamentiVersione()
    End Sub

    ''' <summary>
    ''' With an empty license list, the menu and its label are hidden and no items are built.
    ''' </summary>
    Public Sub InizializzaLicenzeComuni()
        If ProductConfiguration.Current.ElencoLicenzeComune.Count = 0 Then
            tlsiLicenza.Visible = False
            lblLicenzaSelezionata.Visible = False
            Exit Sub
        End If
        tlsiLicenza.Visible = True
        lblLicenzaSelezionata.Visible = True
        For Each lic As LicenseManager.ProductConfiguration.LicenzaComune In LicenseManager.ProductConfiguration.Current.ElencoLicenzeComune
            Dim subLicenza As New ToolStripMenuItem
            subLicenza.Text = lic.NomeComune
            subLicenza.Tag = lic
            ' The license whose database name equals the current DB.DatabaseName is selected
            ' straight away by calling the click handler directly. That call happens before the
            ' Click handler is attached. For example, with three licenses where only the second
            ' matches, only the second triggers a selection.
            If DB.DatabaseName = lic.NomeDataBase Then
                subLicenza.Checked = True
                itemLicenza_Sub_Click(subLicenza, New EventArgs)
            End If
            AddHandler subLicenza.Click, AddressOf itemLicenza_Sub_Click
            tlsiLicenza.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {subLicenza})
        Next
    End Sub

    ''' <summary>
    ''' The label is cleared when no license is in use; otherwise it shows the selected municipality
    ''' name in upper case.
    ''' </summary>
    Public Sub SettaInformazioniLicenzaSelezionata()
        If ProductConfiguration.Current.LicenzaUtilizzata Is Nothing Then
            lblLicenzaSelezionata.Text = ""
            Exit Sub
        End If
        lblLicenzaSelezionata.Text = "Licenza Selezionata: " & ProductConfiguration.Current.LicenzaUtilizzata.NomeComune.ToUpper
    End Sub


    Private Sub Esci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsci.Click
        ' Only a Yes answer marks the close as a logout; No leaves the window open.
        If MessageBox.Show("Si è sicuri di voler disconnettere?", "Attezione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Disconnetti = True
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Extraction runs only when the target folder is missing, so an existing converter folder is
    ''' never overwritten. The zip is read from the Tools folder beside the entry assembly. A
    ''' failure is shown to the user, and startup then continues.
    ''' </summary>
    Sub EstraiConvertitorePDF()
        Try
            If Not IO.Directory.Exists(PathConverterPdf) Then
                Dim fast As New ICSharpCode.SharpZipLib.Zip.FastZip
                fast.ExtractZip(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location) & "\Tools\PDFConverter.zip", PathConverterPdf, "")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' "Temp" is a relative path, so it is resolved against the current working directory. The
    ''' folder is deleted recursively, and any failure is ignored so that startup goes on.
    ''' </summary>
    Sub EliminaFileTemporanei()
        Try
            If IO.Directory.Exists("Temp") Then
                IO.Directory.Delete("Temp", True)
            End If
        Catch ex As Exception
            'Nessuna gestione del'eccezione
        End Try
    End Sub


    Private Sub CambioPasswordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CambioPasswordToolStripMenuItem.Click
        Dim fcambiopass As New frmModificaPassword
        fcambiopass.ShowDialog()
    End Sub

    Private Sub InformazioniSulProgrammaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InformazioniSulProgrammaToolStripMenuItem.Click
        Dim finfo As New frmInfo
        finfo.ShowDialog()
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any close other than a confirmed logout ends the whole application, including Esci from
        ' the File menu.
        ' Application.Exit raises FormClosing again on every form (Mono does not guard against it), so
        ' that second round must not call it once more.
        If Disconnetti = True Then
            ' The login form is shown again, and this window still closes because e.Cancel is left
            ' unset.
            RisorseGlobali.frmLogIn.Visible = True
        ElseIf e.CloseReason <> CloseReason.ApplicationExitCall Then
            Application.Exit()
        End If
    End Sub

    Private Sub btnControllaAggiornamenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnControllaAggiornamenti.Click
        'Controlla aggiornamenti
        Try
            Dim aggiornamento As New Aggiornamento
            ' The current build number is passed together with True. Any failure only raises a
            ' warning, and the window stays usable.
            aggiornamento.ControllaAggiornamento(RisorseGlobali.BUILD, True)
        Catch ex As Exception
            MessageBox.Show("Impossibile controllare la presenza di aggiornamenti." & vbCrLf & "-" & ex.Message & vbCrLf & vbCrLf & "Scaricare il pacchetto 'Live update' sul sito http://www.pellazo.it", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub btnImportFlussi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportFlussi.Click
        ' The menu opens below the tool strip, at a point four image widths in and one image
        ' height down, converted to screen coordinates. With 16x16 images, that point is (64, 16)
        ' from the tool strip's top-left corner.
        ctxImportazioneFile.Show(Me.tlsMenu.PointToScreen(New Point(Me.tlsMenu.ImageScalingSize.Width * 4, Me.tlsMenu.ImageScalingSize.Height)))
    End Sub

    Private Sub btnRiepilogoFlussi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRiepilogoFlussi.Click
        Dim fr As New frmRiepilogoFlussi
        fr.ShowDialog()
    End Sub

    Private Sub EseguiImportDatiMetriciTarsu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EseguiImportDatiMetriciTarsu.Click
        Dim fimp As New frmImportDatiMetriciTarsu
        fimp.ShowDialog()
    End Sub

    Private Sub RiepToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RiepToolStripMenuItem.Click
        Dim frip As New frmRiepilogoFlussi
        frip.ShowDialog()
    End Sub

    Private Sub btnEsploraDati_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsploraDati.Click
        Dim fl As New frmEsploraTarsu
        fl.ShowDialog(Me)
    End Sub

    Private Sub mnuInfoVersione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInfoVersione.Click
        Dim finfov As New frmInfoVersione
        finfov.ShowDialog()
    End Sub

    Private Sub mnuFileBackupDatabase_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileBackupDatabase.Click
        Dim backup As New Backup.frmBackup
        backup.Init(ProductType.GestionePiano)
        backup.ShowDialog()
    End Sub

    Private Sub mnuFileConfigurazioneIniziale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileConfigurazioneIniziale.Click
        Dim frmConfigureConnection As Form = New LicenseManager.frmConfigurazione(False)
        frmConfigureConnection.Icon = My.Resources.datitares
        If frmConfigureConnection.ShowDialog = DialogResult.OK Then
            ProductConfiguration.Init()
            InizializzaConnessioneDatabase()
        End If
    End Sub

    Private Sub mnuFileConnessioneProdotti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileConnessioneProdotti.Click
        Dim frmConfigureConnection As Form = New LicenseManager.frmConfigureConnection
        frmConfigureConnection.Icon = My.Resources.datitares
        frmConfigureConnection.ShowDialog()
    End Sub

    Private Sub mnuFileCollegamentoProdotti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileCollegamentoProdotti.Click
        Dim frmConfigureLink As Form = New LicenseManager.frmConfigureLink
        frmConfigureLink.Icon = My.Resources.datitares
        frmConfigureLink.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs on the BackgroundWorker thread, so it never touches controls directly. Every command is
    ''' passed to AvviaThread and then to a handler that marshals itself onto the UI thread.
    ''' </summary>
    Private Sub bckComandi_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckComandi.DoWork
        Dim azi As New LicenseManager.ProductLink.Azione
        ' Polls the product link every 800 ms for as long as the window lives, so that after a logout
        ' the next login's window alone takes the actions.
        While Not IsDisposed
            Thread.Sleep(800)
            ' The check is repeated after the sleep, because the window may have been disposed
            ' while this thread slept.
            If IsDisposed Then Exit While
            ' The same Azione instance is handed to every poll, and a command is processed only
            ' when azi is not Nothing after the call.
            LicenseManager.ProductLink.GetAction(azi)
            If azi IsNot Nothing Then
                ' The action is marked as read before any handler starts, so that step does not
                ' wait on the handler's thread.
                LicenseManager.ProductLink.SetActionAsRead()
                ' Each command reads a fixed number of parameters: one for EsploraDati_CF, two for
                ' EsploraDati_DEN, four for EsploraDati_IMM and none for Apri. Unknown commands
                ' are ignored.
                Select Case azi.Comando
                    Case "EsploraDati_CF"
                        AvviaThread(New ParameterizedThreadStart(AddressOf EvadiTARSU_CMD_ESPLORA_DATI_CF), New Object() {azi.Parametri(0)})
                    Case "EsploraDati_DEN"
                        AvviaThread(New ParameterizedThreadStart(AddressOf EvadiTARSU_CMD_ESPLORA_DATI_DENOMINAZIONE), New Object() {azi.Parametri(0), azi.Parametri(1)})
                    Case "EsploraDati_IMM"
                        AvviaThread(New ParameterizedThreadStart(AddressOf EvadiTARSU_CMD_ESPLORA_DATI_IDIMMOBB), New Object() {azi.Parametri(0), azi.Parametri(1), azi.Parametri(2), azi.Parametri(3)})
                    Case "Apri"
                        AvviaThread(New ParameterizedThreadStart(AddressOf EvadiTarsu_CMD_APRI), Nothing)
                End Select
            End If
        End While
    End Sub

    ''' <summary>
    ''' Invoke is synchronous and ShowDialog blocks until the dialog closes. Running this on its own
    ''' thread keeps the polling loop going while the dialog is open. The four parameters fill the
    ''' last four search slots of ShowDialog.
    ''' </summary>
    Sub EvadiTARSU_CMD_ESPLORA_DATI_IDIMMOBB(ByVal par As Object)
        If Me.InvokeRequired = True Then
            Me.Invoke(New ParameterizedThreadStart(AddressOf EvadiTARSU_CMD_ESPLORA_DATI_IDIMMOBB), par)
        Else
            ' Any explorer window already owned by this form is disposed first, so one command
            ' leaves only one such window open.
            ChiudiFormFiglio(frmEsploraTarsu)
            Dim frmEsp As New frmEsploraTarsu
            frmEsp.ShowDialog(Me, "", "", "", par(0), par(1), par(2), par(3))
        End If
    End Sub


    Sub EvadiTARSU_CMD_ESPLORA_DATI_CF(ByVal par As Object)
        If Me.InvokeRequired = True Then
            Me.Invoke(New ParameterizedThreadStart(AddressOf EvadiTARSU_CMD_ESPLORA_DATI_CF), par)
        Else
            ChiudiFormFiglio(frmEsploraTarsu)
            Dim frmEsp As New frmEsploraTarsu
            ' The single parameter fills the first search slot, and every other slot is passed
            ' empty.
            frmEsp.ShowDialog(Me, par(0), "", "", "", "", "", "")
        End If
    End Sub

    Sub EvadiTARSU_CMD_ESPLORA_DATI_DENOMINAZIONE(ByVal par As Object)
        If Me.InvokeRequired = True Then
            Me.Invoke(New ParameterizedThreadStart(AddressOf EvadiTARSU_CMD_ESPLORA_DATI_DENOMINAZIONE), par)
        Else
            ChiudiFormFiglio(frmEsploraTarsu)
            Dim frmEsp As New frmEsploraTarsu
            ' The two parameters fill the second and third search slots.
            frmEsp.ShowDialog(Me, "", par(0), par(1), "", "", "", "")
        End If
    End Sub


    ''' <summary>
    ''' Activates the main window and raises it above other windows. The parameter is not read.
    ''' </summary>
    Sub EvadiTarsu_CMD_APRI(ByVal par As Object)
        If Me.InvokeRequired = True Then
            Me.Invoke(New ParameterizedThreadStart(AddressOf EvadiTarsu_CMD_APRI), par)
        Else
            Me.Activate()
            Me.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Each call starts a new thread with the given delegate and argument. The thread is not set as
    ''' background, so it can keep the process alive while its dialog is open.
    ''' </summary>
    Sub AvviaThread(ByRef del As ParameterizedThreadStart, ByVal par As Object)
        Dim th As New Threading.Thread(del)
        th.Start(par)
    End Sub

    ''' <summary>
    ''' Forms are matched by the full name of their runtime type, so any owned form of the same
    ''' class as the passed object is disposed, whatever its instance.
    ''' </summary>
    Sub ChiudiFormFiglio(ByVal formChiudere As Object)
        For Each frm As Form In Me.OwnedForms
            If frm.GetType.ToString = formChiudere.GetType.ToString Then frm.Dispose()
        Next
    End Sub

    Private Sub btnSuggerimenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuggerimenti.Click
        System.Diagnostics.Process.Start("http://misanor.it/index.php?option=com_resource&view=article&article=19143&Itemid=353")
    End Sub

    Private Sub ImportaFlussiDatiMetriciTarsu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportaFlussiDatiMetriciTarsu.Click
        Dim impSister As New frmImportDatiMetriciTarsu
        impSister.ShowDialog()
    End Sub

    Private Sub ImportaFlussiPlanimetrieImmobiliToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportaFlussiPlanimetrieImmobiliToolStripMenuItem.Click
        Dim impPlanimetrie As New frmPlanimetrieImport
        impPlanimetrie.ShowDialog()
    End Sub

    Private Sub btnSincronizzaDatiMetriciDocfa_Click(sender As Object, e As EventArgs) Handles btnSincronizzaDatiMetriciDocfa.Click
        ' Both branches ask for confirmation, with wording that depends on whether a current sync
        ' exists. Only a Yes answer opens the sync window.
        If Not DatiMetriciDocfaSincronizzati() Then
            If MessageBox.Show("Non esiste una sincronizzazione oppure gli incroci tra i Dati Metrici SISTER ed i DOCFA non risultano aggiornati." & vbCrLf & "Avviare la sincronizzazione ora?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        Else
            If MessageBox.Show("Esiste già una sincronizzazione." + vbCrLf + "Rieseguire la sincronizzazione?", "Completato", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.No Then Exit Sub
        End If
        Dim fSincroniz As New frmSincronizzaDatiMetriciDocfa
        fSincroniz.ShowDialog()
    End Sub

    Private Sub btnSincronizzaDatiMetriciPlanimetrie_Click(sender As Object, e As EventArgs) Handles btnSincronizzaDatiMetriciPlanimetrie.Click
        ' Uses the same confirmation flow as the DOCFA sync, but checks the planimetry
        ' cross-matches instead.
        If Not DatiMetriciPlanimetrieSincronizzati() Then
            If MessageBox.Show("Non esiste una sincronizzazione oppure gli incroci tra i Dati Metrici SISTER e le Planimetrie non risultano aggiornati." & vbCrLf & "Avviare la sincronizzazione ora?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        Else
            If MessageBox.Show("Esiste già una sincronizzazione." + vbCrLf + "Rieseguire la sincronizzazione?", "Completato", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.No Then Exit Sub
        End If
        Dim fSincroniz As New frmSincronizzaDatiMetriciPlanimetrie
        fSincroniz.ShowDialog()
    End Sub

    Private Sub btnSincronizza_Click(sender As Object, e As EventArgs) Handles btnSincronizza.Click
        ' Uses the same positioning as the import menu, but five image widths in: with 16x16
        ' images, (80, 16) from the tool strip's top-left corner.
        ctxSincronizzazione.Show(Me.tlsMenu.PointToScreen(New Point(Me.tlsMenu.ImageScalingSize.Width * 5, Me.tlsMenu.ImageScalingSize.Height)))
    End Sub

    Private Sub tlsmnEseguiImportDatiMetriciTares_Click(sender As Object, e As EventArgs) Handles tlsmnEseguiImportDatiMetriciTares.Click
        Dim fimp As New frmImportDatiMetriciTares
        fimp.ShowDialog()
    End Sub

    Private Sub tlsmnImportPlanimetrie_Click(sender As Object, e As EventArgs) Handles tlsmnImportPlanimetrie.Click
        Dim impPlanimetrie As New frmPlanimetrieImport
        impPlanimetrie.ShowDialog()
    End Sub

    Private Sub ImportaFlussiDatiMetriciTARES_Click(sender As Object, e As EventArgs) Handles ImportaFlussiDatiMetriciTARES.Click
        Dim impTARES As New frmImportDatiMetriciTares
        impTARES.ShowDialog()
    End Sub

    Private Sub mnuFileApriCartellaDatabase_Click(sender As Object, e As EventArgs) Handles mnuFileApriCartellaDatabase.Click
        ' Opens the folder one level above the one that holds the database file. For example,
        ' C:\Dati\Db\x.mdb gives C:\Dati\Db, and its parent C:\Dati is opened in the shell.
        Process.Start(IO.Directory.GetParent(IO.Path.GetDirectoryName(ProductConfiguration.Current.NomeDatabase)).FullName)
    End Sub

    Private Sub mnuInsertNewSerial_Click(sender As Object, e As EventArgs) Handles mnuInsertNewSerial.Click
        Dim frmMail As Form = New LicenseManager.frmMailSeriale
        ' Any result other than Cancel restarts the application, so the new serial is read from a
        ' fresh start.
        If frmMail.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            Application.Restart()
        End If
    End Sub

    Private Sub tmrLicenzaSottoscrizione_Tick(sender As Object, e As EventArgs) Handles tmrLicenzaSottoscrizione.Tick
        ' The check runs on a task so that the UI thread is not held up. Exceptions from it are
        ' swallowed, so a failed check shows nothing and the timer simply tries again on the next
        ' tick.
        Task.Factory.StartNew(Sub()
                                  Try
                                      License.CheckSubscription(Sub(msg As String, notValidLicense As Boolean)
                                                                    'C'è un eventuale problema di licenza, lo notifico all'utente
                                                                    If Not String.IsNullOrWhiteSpace(msg) Then
                                                                        ' The callback may run on the task's thread, so the
                                                                        ' window work is handed to EseguiThreadForm together
                                                                        ' with this form instead of touching controls here.
                                                                        EseguiThreadForm(Me, Sub()
                                                                                                ' The subscription window is skipped when
                                                                                                ' ProductLink reports another product type running,
                                                                                                ' but the serial re-entry below still runs. The
                                                                                                ' window's action opens the database backup dialog.
                                                                                                If Not ProductLink.IsAnotherTypeRunning() Then
                                                                                                    Dim frmSub As New frmSubscription
                                                                                                    frmSub.Show(msg, Sub() mnuFileBackupDatabase_Click(sender, e), False, Nothing)
                                                                                                End If
                                                                                                'La licenza seriale non é valida, reinserisco il seriale valido
                                                                                                If notValidLicense Then
                                                                                                    Me.mnuInsertNewSerial_Click(sender, e)
                                                                                                End If
                                                                                            End Sub)
                                                                    End If
                                                                End Sub)
                                  Catch ex As Exception
                                  End Try
                              End Sub)
    End Sub

    Private Sub btnManualeOperativo_Click(sender As Object, e As EventArgs) Handles btnManualeOperativo.Click
        ' The manual path is built from Fn.ExePath and the manual name, then opened through the
        ' shell.
        Process.Start(IO.Path.Combine(Fn.ExePath, RisorseGlobali.MANUALE_OPERATIVO))
    End Sub
End Class
