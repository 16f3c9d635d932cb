Imports LeggiDatiTares.Tests.Ambiente

''' <summary>
''' The explorer window (frmEsploraTarsu) on tests/Data/tarsu.xml, through its own controls as a user drives them:
''' building and taxpayer searches, summaries, CSV exports, context menus and the link actions received by frmMain.
''' </summary>
Public Class ExplorerTests

    ''' <summary>Logs in as the README's user, imports tarsu.xml and opens the explorer, as frmMain's button does.</summary>
    Private Shared Function Apri() As frmEsploraTarsu
        ' The logged-in user is what the link actions later carry as admin|admin.
        Sicurezza.ControllaUsername("admin", "admin")
        ' Every call imports the file again; the first test imports it before Apri as well, and
        ' there the search finds 6 rows without duplicate removal against 3 with it.
        TarsuImport.EseguiImport(Path.Combine(Ambiente.Dati, "tarsu.xml"))
        Dim esplora As New frmEsploraTarsu
        ' Modeless, so the test drives its controls while Rispondi answers any modal window it
        ' opens.
        esplora.Show()
        Return esplora
    End Function

    ''' <summary>Clicks the buildings' CERCA, waits for its worker and returns the parcels shown as foglio/numero/sub.</summary>
    Private Shared Function Cerca(esplora As frmEsploraTarsu) As String()
        ' The search runs in a worker and keeps the button disabled until it ends, so waiting for
        ' Enabled waits for the grid to be filled.
        esplora.btnFabbricatiCerca.PerformClick()
        Attendi(Function() esplora.btnFabbricatiCerca.Enabled)
        Return esplora.grdFabbricati.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("/", r.Cells("Foglio").Value, r.Cells("Numero").Value, r.Cells("Sub").Value)).ToArray
    End Function

    ''' <summary>Selects the row of a grid and double-clicks it, or presses Enter on it.</summary>
    Private Shared Sub ApriRiga(griglia As DataGridView, riga As Integer, Optional invio As Boolean = False)
        ' The current cell is the first visible cell of the row, because a hidden cell cannot be
        ' made current.
        griglia.CurrentCell = griglia.Rows(riga).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        If invio Then
            ' OnKeyDown is protected, so reflection raises the KeyDown that a real Enter press
            ' would raise.
            GetType(DataGridView).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(griglia, {New KeyEventArgs(Keys.Enter)})
        Else
            ' Raises CellDoubleClick on column 0 of the row, as a mouse double-click would.
            GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(griglia, {New DataGridViewCellEventArgs(0, riga)})
        End If
    End Sub

    Private Shared Function Colonna(griglia As DataGridView, nome As String) As String()
        Return griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(nome).Value.ToString).ToArray
    End Function

    ''' <summary>
    ''' Right-clicks the row of a grid, with the pointer over its current column, and clicks the item of its context menu.
    ''' Mono's PerformClick of a menu item does not raise its menu's ItemClicked, which a real click does: it is raised as a click raises it.
    ''' </summary>
    Private Shared Sub Menu(griglia As DataGridView, riga As Integer, voce As ToolStripItem)
        ' The point is in grid coordinates, 5 pixels inside the cell of the current column on that
        ' row.
        Dim punto = griglia.GetCellDisplayRectangle(griglia.CurrentCell.ColumnIndex, riga, False).Location
        punto.Offset(5, 5)
        ' The pointer is put over the cell, where a real right-click would leave it; DoEvents lets
        ' the grid handle the move before the menu opens.
        Cursor.Position = griglia.PointToScreen(punto)
        Application.DoEvents()
        ' Showing the menu runs its opening handlers before the item is clicked.
        griglia.ContextMenuStrip.Show(griglia, punto)
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(griglia.ContextMenuStrip, {New ToolStripItemClickedEventArgs(voce)})
        ' Hidden again, so the next call opens the menu from scratch.
        griglia.ContextMenuStrip.Hide()
    End Sub

    ''' <summary>Mono's save dialog: types nomeFile in its file name box and clicks its Save button.</summary>
    Private Shared Sub Salva(dialogo As FileDialog, nomeFile As String)
        ' Reads private fields of Mono's FileDialog by name.
        Dim campo = Function(nome As String) GetType(FileDialog).GetField(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialogo)
        DirectCast(campo("fileNameComboBox"), ComboBox).Text = nomeFile
        ' Save accepts the typed name and closes the dialog.
        DirectCast(campo("openSaveButton"), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub OgniFiltroDeiFabbricatiRestringeLeRigheEDoppioClicOInvioMostranoAmbientiEIntestatari()
        Using New Ambiente
            ' No answers are given, so every modal window is recorded in finestre and cancelled.
            Rispondi(Sub()
                         TarsuImport.EseguiImport(Path.Combine(Ambiente.Dati, "tarsu.xml"))
                         Dim esplora As frmEsploraTarsu = Apri()
                         ' Duplicates removed by default; foglio 7 sorts before 12 as a number.
                         Assert.Equal({"7/10/2", "12/345/3", "12/346/1"}, Cerca(esplora))
                         esplora.chkRimuoviDoppioni.Checked = False
                         Assert.Equal(6, Cerca(esplora).Length)
                         esplora.btnSvuotaFiltriFabbricati.PerformClick()

                         ' Applies one filter, searches, compares the parcels, then clears the
                         ' filters for the next probe.
                         Dim prova = Sub(filtro As Action, attesi As String())
                                         filtro()
                                         Assert.Equal(attesi, Cerca(esplora))
                                         esplora.btnSvuotaFiltriFabbricati.PerformClick()
                                     End Sub
                         prova(Sub() esplora.txtFiltroFoglio.Text = "12", {"12/345/3", "12/346/1"})
                         ' "00345" matches 345 as a number.
                         prova(Sub() esplora.txtFiltroNumero.Text = "00345", {"12/345/3"})
                         prova(Sub() esplora.txtFiltroDenominatore.Text = "1", {})
                         prova(Sub() esplora.txtFiltroSubalterno.Text = "2", {"7/10/2"})
                         prova(Sub() esplora.txtFiltroIndirizzo.Text = "roma", {"12/345/3", "12/346/1"})
                         prova(Sub() esplora.txtFiltroSuperficieDa.Text = "20", {"12/345/3"})
                         ' A non-numeric surface is ignored and finds all three parcels, while a
                         ' non-numeric denominatore (below) stops the search with a message.
                         prova(Sub() esplora.txtFiltroSuperficieDa.Text = "abc", {"7/10/2", "12/345/3", "12/346/1"})
                         prova(Sub() esplora.txtFiltroSuperficieA.Text = "20", {"12/346/1"})
                         prova(Sub() esplora.chkFiltroSupCatastaleVuota.Checked = True, {"7/10/2"})
                         prova(Sub() esplora.txtFiltroSuperficieTaresDa.Text = "1", {})
                         prova(Sub() esplora.chkFiltroSupTaresVuota.Checked = True, {"7/10/2", "12/345/3", "12/346/1"})
                         prova(Sub() Fn.ComboSelezionaValore(esplora.cmbFiltroCategoria, "A02"), {"12/345/3"})
                         prova(Sub() Fn.ComboSelezionaValore(esplora.cmbFiltroRaggruppamentiCategoria, "2"), {"12/346/1"})
                         prova(Sub() esplora.txtFiltroFabbricatiFlusso.Text = "2", {"7/10/2", "12/345/3", "12/346/1"})
                         prova(Sub() esplora.cmbFiltroDiffMagg80Perc.Text = "S", {"12/345/3"})
                         prova(Sub() esplora.cmbFiltroDiffMagg80Perc.Text = "N", {"12/346/1"})
                         prova(Sub() esplora.cmbFiltroIncrociaDocfa.SelectedIndex = 1, {})
                         prova(Sub() esplora.cmbFiltroIncrociaDocfa.SelectedIndex = 2, {"7/10/2", "12/345/3", "12/346/1"})
                         prova(Sub() esplora.cmbFiltroIncrociaPlanimetrie.SelectedIndex = 1, {})
                         ' Reset directly, since the following probes expect this filter back at
                         ' its first item.
                         esplora.cmbFiltroIncrociaPlanimetrie.SelectedIndex = 0
                         prova(Sub() Fn.ComboSelezionaValore(esplora.cmbFiltroFabbricatiBancaDati, "2"), {})
                         Fn.ComboSelezionaValore(esplora.cmbFiltroFabbricatiBancaDati, "")

                         ' The search shows a box instead of running; Attendi waits until Rispondi
                         ' has recorded it, and its text is checked after the run.
                         esplora.txtFiltroDenominatore.Text = "abc"
                         esplora.btnFabbricatiCerca.PerformClick()
                         Attendi(Function() finestre.Count = 1)
                         esplora.btnSvuotaFiltriFabbricati.PerformClick()

                         esplora.txtFiltroFoglio.Text = "12"
                         Cerca(esplora)
                         ' Row 0 under foglio 12 is 12/345/3, whose rooms and holders fill the two
                         ' side grids.
                         ApriRiga(esplora.grdFabbricati, 0)
                         Assert.Equal({"A", "B", "C"}, Colonna(esplora.grdFabbricatiDatiMetrici, "Ambiente"))
                         Assert.Equal({"ACME SRL", "ROSSI"}, Colonna(esplora.grdFabbricatiSoggetti, "Denominazione"))
                         ' Enter on the last row: Mono's grid ignores SuppressKeyPress and moves on to the next row, which clears them again.
                         ApriRiga(esplora.grdFabbricati, 1, True)
                         ' These labels count the rows of the side grids.
                         Assert.Equal("1 ambienti trovati", esplora.lblNumeroFabbricatiDatiMetrici.Text)
                         Assert.Equal("1 intestatari visualizzati", esplora.lblNumeroFabbricatoIntestatari.Text)

                         ' A search that fails in its worker says why and gives the controls back.
                         Dichiarazioni.DB.ExecQry("DROP TABLE Uiu")
                         ' The worker's error must still re-enable the button, or this wait would
                         ' fail; the message naming Uiu is checked after the run.
                         Cerca(esplora)
                     End Sub)
            ' The windows in the order they opened: the denominatore check first, then the failed
            ' search.
            Assert.Equal("Filtro denominazione deve essere un numerico", finestre(0))
            Assert.Contains("Uiu", finestre(1))
        End Using
    End Sub

    <Fact>
    Public Sub RicercaSoggettiRiempieLeSueTreGriglieESvuotaFiltriLaRiporta()
        Using New Ambiente
            Rispondi(Sub()
                         Dim esplora As frmEsploraTarsu = Apri()
                         ' Tab 1 holds the taxpayer search.
                         esplora.tabRicerca.SelectedIndex = 1
                         ' Cleared first, so the search starts from the default filters.
                         esplora.btnSvuotaFiltriSoggetti.PerformClick()
                         ' The grid is read right after the click, with no wait for a worker.
                         esplora.btnSoggettiCerca.PerformClick()
                         Assert.Equal({"ACME SRL", "BIANCHI", "ROSSI"}, Colonna(esplora.grdSoggetti, "Denominazione"))
                         esplora.cmbFiltroTipoPersona.Text = "Persone fisiche"
                         esplora.txtFiltroDataNascita.Text = "01/01/1970"
                         ' A partial birth town, together with the person type and birth date,
                         ' leaves only ROSSI.
                         esplora.txtFiltroComuneNascita.Text = "tori"
                         esplora.btnSoggettiCerca.PerformClick()
                         Assert.Equal({"ROSSI"}, Colonna(esplora.grdSoggetti, "Denominazione"))
                         Assert.Equal("1 soggetti visualizzati", esplora.lblNumeroSoggetti.Text)

                         ApriRiga(esplora.grdSoggetti, 0)
                         ' The buildings held by ROSSI.
                         Assert.Equal({"345", "346"}, Colonna(esplora.grdSoggettiFabbricati, "Numero"))
                         ApriRiga(esplora.grdSoggettiFabbricati, 0)
                         Assert.Equal({"A", "B", "C"}, Colonna(esplora.grdSoggettiFabbricatiDatiMetrici, "Ambiente"))
                         Assert.Equal({"ACME SRL", "ROSSI"}, Colonna(esplora.grdSoggettiFabbricatiSoggetti, "Denominazione"))

                         esplora.btnSvuotaFiltriSoggetti.PerformClick()
                         ' Clearing puts every text box back to empty and the person type to
                         ' "Tutti".
                         Assert.Equal({"", "", "", "", "", "", "Tutti"}, {esplora.txtFiltroCodiceFiscale.Text, esplora.txtFiltroDenominazione.Text, esplora.txtFiltroNome.Text,
                                      esplora.txtFiltroSoggettiFlusso.Text, esplora.txtFiltroDataNascita.Text, esplora.txtFiltroComuneNascita.Text, esplora.cmbFiltroTipoPersona.Text})
                     End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub RiepiloghiEdEsportazioniCSVDeiFabbricatiEDeiSoggettiTrovati()
        Using amb As New Ambiente
            Dim riepiloghi As New List(Of String)
            ' Answers the print preview: reads the summary file it was given, then closes it.
            Dim stampa As Action(Of Form) = Sub(f)
                                                riepiloghi.Add(File.ReadAllText(DirectCast(f, frmStampaGriglie).NomeFile))
                                                f.Close()
                                            End Sub
            ' Answers the export window, whose export button opens its save dialog.
            Dim esporta As Action(Of Form) = Sub(f) DirectCast(f, frmEsportCSV).btnEsporta.PerformClick()
            ' Answers that save dialog, keeping its proposed file name but placing the file in the
            ' test folder.
            Dim nomina As Action(Of Form) = Sub(f)
                                                Dim dialogo = Application.OpenForms.OfType(Of frmEsportCSV).Single.sfdEsporta
                                                Salva(dialogo, Path.Combine(amb.Cartella, dialogo.FileName))
                                            End Sub
            Rispondi(Sub()
                         Dim esplora As frmEsploraTarsu = Apri()
                         ' CSV before any search: the first box, answered Ok.
                         esplora.btnEsportaCSV.PerformClick()
                         Cerca(esplora)
                         ' The next box, "Selezionare un fabbricato", answered Ok, comes from this
                         ' click, before a current row is set.
                         esplora.btnFabbricatoRiepilogo.PerformClick()
                         ' Column 1 of row 1 makes the second building current, whose summary
                         ' holds VIA ROMA 10.
                         esplora.grdFabbricati.CurrentCell = esplora.grdFabbricati(1, 1)
                         esplora.btnFabbricatoRiepilogo.PerformClick()
                         esplora.btnEsportaCSV.PerformClick()

                         esplora.tabRicerca.SelectedIndex = 1
                         esplora.btnSvuotaFiltriSoggetti.PerformClick()
                         esplora.txtFiltroCodiceFiscale.Text = "BNCNNA80C55F205Y"
                         esplora.btnSoggettiCerca.PerformClick()
                         esplora.grdSoggetti.CurrentCell = esplora.grdSoggetti(1, 0)
                         esplora.btnRiepilogoDatiSoggetto.PerformClick()
                         esplora.btnEsportCSVSoggetti.PerformClick()
                     End Sub, Ok, Ok, stampa, esporta, nomina, Ok, stampa, esporta, nomina, Ok)
            Assert.Equal({"Fare click sul pulsante Cerca per caricare i dati da esportare", "Selezionare un fabbricato", "Stampa", "Esporta CSV", "Esporta in CSV", "Esportazione completata",
                          "Stampa", "Esporta CSV", "Esporta in CSV", "Esportazione completata"}, finestre)
            Assert.Contains("VIA ROMA 10", riepiloghi(0))
            Assert.Contains("BIANCHI", riepiloghi(1))
            Dim fabbricati As String() = File.ReadAllLines(Path.Combine(amb.Cartella, "Fabbricati.csv")), soggetti As String() = File.ReadAllLines(Path.Combine(amb.Cartella, "Soggetti.csv"))
            ' A header plus the three buildings.
            Assert.Equal(4, fabbricati.Length)
            Assert.StartsWith("Uiu_Id;DescrizioneShortTipoImport;Categoria;", fabbricati(0))
            ' A header plus the one taxpayer with that codice fiscale.
            Assert.Equal(2, soggetti.Length)
            Assert.Contains(";BNCNNA80C55F205Y;BIANCHI;ANNA;", soggetti(1))
        End Using
    End Sub

    <Fact>
    Public Sub LaGrigliaInHtmlELaCopiaDiUnaRigaPortanoICampiVuoti()
        Using New Ambiente
            Using griglia As New DataGridView
                griglia.Columns.Add("Foglio", "Foglio")
                griglia.Columns.Add("Numero", "Numero")
                ' The row fills only Foglio, so Numero is empty and must still give a cell.
                griglia.Rows.Add("12")
                ' EsportaGrigliaHtml returns the path of the page it writes.
                Dim pagina As String = File.ReadAllText(Fn.EsportaGrigliaHtml(griglia, "griglia.html", "Fabbricati"))
                Assert.Contains("<td>12</td>", pagina)
                Assert.Contains("<td></td>", pagina)
            End Using

            Dim tabella As New DataTable
            tabella.Columns.Add("Superficie", GetType(Double))
            tabella.Columns.Add("DataNascita", GetType(Date))
            ' A DBNull and a date must both survive the copy.
            tabella.Rows.Add(DBNull.Value, New Date(1970, 1, 1))
            Dim copia As DataRow = Nothing
            ' copia is passed ByRef and comes back as the new row.
            Fn.CopiaRiga(tabella.Rows(0), copia)
            Assert.Equal(tabella.Rows(0).ItemArray, copia.ItemArray)
        End Using
    End Sub

    <Fact>
    Public Sub IMenuDelleGriglieDeiSoggettiScrivonoLAzioneNellaCartellaDiCollegamento()
        Using amb As New Ambiente
            Rispondi(Sub()
                         Dim esplora As frmEsploraTarsu = Apri()
                         esplora.txtFiltroNumero.Text = "345"
                         Cerca(esplora)
                         ApriRiga(esplora.grdFabbricati, 0)
                         ' Column 2 of row 1 is ROSSI among the holders of 12/345/3, which gives
                         ' the first action expected below.
                         esplora.grdFabbricatiSoggetti.CurrentCell = esplora.grdFabbricatiSoggetti(2, 1)
                         Menu(esplora.grdFabbricatiSoggetti, 1, esplora.mnuFabbricatiSoggettiCruscottoAccertamento)

                         esplora.tabRicerca.SelectedIndex = 1
                         esplora.btnSoggettiCerca.PerformClick()
                         esplora.grdSoggetti.CurrentCell = esplora.grdSoggetti(1, 0)
                         ' Row 0 of the taxpayers is ACME SRL, so its actions carry that company's
                         ' code and no property data.
                         Menu(esplora.grdSoggetti, 0, esplora.tsitmSoggettiApriRicercaIncrociataBraredex)
                         Menu(esplora.grdSoggetti, 0, esplora.mnuSoggettiCruscottoAccertamento)
                         ' Row 2 is ROSSI; row 1 of his buildings then lists the holders used by
                         ' the last menu.
                         ApriRiga(esplora.grdSoggetti, 2)
                         ApriRiga(esplora.grdSoggettiFabbricati, 1)
                         Menu(esplora.grdSoggettiFabbricatiSoggetti, 0, esplora.tsitmSoggettiCointestatariApriRicercaIncrociataBraredex)
                     End Sub)
            ' The program writes its actions as *.Licenza.azione files in the Link folder set by
            ' the settings; sorted by name they must follow the order of the clicks.
            Dim azioni = Directory.GetFiles(Path.Combine(amb.Cartella, "Link"), "*.Licenza.azione").OrderBy(Function(f) f).Select(Function(f) String.Join("|", File.ReadAllLines(f)))
            ' Each file's lines joined by "|": program, user, password, action, then its fields.
            Assert.Equal({"LeggiDatiTARES|admin|admin|Accertamento|11|RSSMRA70A01L219X|ROSSI||MARIO||12|345||3|VIA ROMA 10||A02|",
                          "LeggiDatiTARES|admin|admin|RicercaIncrociata_CF|01234567890",
                          "LeggiDatiTARES|admin|admin|Accertamento|11|01234567890|ACME SRL|||||||||||",
                          "LeggiDatiTARES|admin|admin|RicercaIncrociata_CF|RSSMRA70A01L219X"}, azioni)
        End Using
    End Sub

    <Fact>
    Public Sub UnAzioneEsploraDatiNellaCartellaDiCollegamentoApreLEsploratoreSulSuoFiltro()
        Using amb As New Ambiente
            Dim aperte As New List(Of String)
            ' Answers each modal window: for an explorer it records the tab and the filters it
            ' opened on, then every window is cancelled.
            Dim leggi As Action(Of Form) = Sub(f)
                                               Dim esplora = TryCast(f, frmEsploraTarsu)
                                               If esplora IsNot Nothing Then aperte.Add(String.Join("|", esplora.tabRicerca.SelectedIndex, esplora.txtFiltroCodiceFiscale.Text, esplora.txtFiltroDenominazione.Text,
                                                                                                 esplora.txtFiltroNome.Text, esplora.txtFiltroSezione.Text, esplora.txtFiltroFoglio.Text, esplora.txtFiltroNumero.Text, esplora.txtFiltroSubalterno.Text))
                                               f.DialogResult = DialogResult.Cancel
                                           End Sub
            Rispondi(Sub()
                         Sicurezza.ControllaUsername("admin", "admin")
                         ' The shown main window is what picks up the action files from the Link
                         ' folder.
                         Dim principale As New frmMain
                         principale.Show()
                         Dim cartella As String = Directory.CreateDirectory(Path.Combine(amb.Cartella, "Link")).FullName
                         For Each azione As String In {"EsploraDati_CF|RSSMRA70A01L219X", "EsploraDati_DEN|ROSSI|MARIO", "EsploraDati_IMM||12|345|3"}
                             ' One more explorer is expected for each action file.
                             Dim attese As Integer = aperte.Count + 1
                             ' Files named *.LeggiDatiTARES.azione are addressed to this program;
                             ' the tick count keeps each name new, and the lines are sender, user,
                             ' password, then the action's fields.
                             File.WriteAllLines(Path.Combine(cartella, Date.Now.Ticks & ".LeggiDatiTARES.azione"), {"Altro", "admin", "admin"}.Concat(azione.Split("|"c)))
                             Attendi(Function() aperte.Count = attese)
                         Next
                     End Sub, leggi, leggi, leggi, leggi)
            ' The CF and DEN actions open the taxpayer tab (1) on code or name; IMM opens the
            ' building tab (0) on foglio, numero and sub.
            Assert.Equal({"1|RSSMRA70A01L219X||||||", "1||ROSSI|MARIO||||", "0|||||12|345|3"}, aperte)
        End Using
    End Sub

End Class
