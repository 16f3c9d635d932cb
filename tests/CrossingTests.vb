''' <summary>
''' Crossing of dati metrici with DOCFA filings and floor plans: the two sync windows as the main window
''' opens them, and frmDocfa / frmPlanimetrie as the explorer's "S" buttons open them.
''' </summary>
Public Class CrossingTests

    ''' <summary>
    ''' The tarsu.xml fixture in the Data folder beside the test output; each test imports it to
    ''' fill Identificativo, Uiu and the related tables.
    ''' </summary>
    Private Shared ReadOnly Tarsu As String = Path.Combine(Ambiente.Dati, "tarsu.xml")
    ''' <summary>
    ''' Folder of floor plan files with their indice.txt, which Planimetrie.EseguiImport reads to
    ''' fill CAT_Planimetrie and the plan archive.
    ''' </summary>
    Private Shared ReadOnly CartellaPlanimetrie As String = Path.Combine(Ambiente.Dati, "Planimetrie")
    ''' <summary>
    ''' The program's Temp folder beside the entry assembly, which Ambiente makes the test output
    ''' folder; the DOCFA PDF hand-over copies its files here.
    ''' </summary>
    Private Shared ReadOnly Temp As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Temp")

    ''' <summary>Runs the action, closing each message box it shows; returns their texts.</summary>
    Private Shared Function Messaggi(azione As Action) As List(Of String)
        ' Texts in the order the boxes were caught, one per box.
        Dim testi As New List(Of String)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   ' Only Mono's message box form is matched, by type name, so the
                                   ' sync or detail window itself stays open; ToList takes a
                                   ' snapshot because closing a form changes OpenForms during the
                                   ' loop.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(m) m.GetType.Name = "MessageBoxForm" AndAlso m.Visible).ToList
                                       ' The box's Text is its caption, so the message comes from
                                       ' the private msgbox_text field instead.
                                       testi.Add(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f).ToString)
                                       ' Closing the box ends its modal loop, so the code that
                                       ' showed it carries on.
                                       f.Close()
                                   Next
                               End Sub
            ' A Windows Forms timer ticks through the message loop, so it still fires while azione
            ' sits inside ShowDialog or a message box's modal loop; boxes shown after azione
            ' returns are never caught.
            t.Start()
            azione()
        End Using
        Return testi
    End Function

    ''' <summary>Each parcel of Identificativo as foglio/numero/sub and its flag.</summary>
    Private Shared Function Incroci(campo As String) As String()
        Dim dt As DataTable = Nothing
        ' campo goes into the SQL as a column name; the callers here pass only IncrociaDocfa or
        ' IncrociaPlanimetria.
        Dichiarazioni.DB.ExecQry("SELECT Foglio, Numero, Sub, " & campo & " FROM Identificativo", dt)
        ' CInt drops leading zeros, so a parcel stored as '0012'/'00345' with sub '3' and flag N
        ' gives "12/345/3 N"; the results are sorted as text, so "12/..." comes before "7/...".
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0)) & "/" & CInt(r(1)) & "/" & r(2).ToString & " " & r(3).ToString).OrderBy(Function(s) s).ToArray
    End Function

    ''' <summary>Shows the detail form with the labels filled as the explorer fills them from its building row.</summary>
    Private Shared Function Dettaglio(f As Object, numero As String) As Object
        ' The search filters on numero alone, and the first row is used, so the number must match
        ' at least one building.
        Dim r As DataRow = New TarsuEsplora().FabbricatoRicerca("", "", numero, "", "", "", "", "", "", "", "", False, False, 0, 0, "", "", False, "", "").Rows(0)
        ' f is Object, so these late-bound calls reach the labels of either frmDocfa or
        ' frmPlanimetrie.
        f.lblSezione.Text = r("SezUrb").ToString()
        f.lblFoglio.Text = r("Foglio").ToString()
        f.lblNumero.Text = r("Numero").ToString()
        f.lblDenominatore.Text = r("Denominatore").ToString()
        f.lblSubalterno.Text = r("Sub").ToString()
        ' Show, not ShowDialog, so the test keeps running; DoEvents then handles the messages that
        ' showing the form queued before the grids are read.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub SincronizzaDocfaSegnaSoloLeParticelleDelleUnitaDocfa()
        Using amb As New Ambiente("Prodotto.Docfa=Docfa.db")
            amb.NuovoDatabase("Docfa.db", "Docfa.sql")
            TarsuImport.EseguiImport(Tarsu)
            ' Every parcel starts at 'S', so an 'N' afterwards shows that the sync cleared the
            ' parcels that no DOCFA unit matches.
            Dichiarazioni.DB.ExecQry("UPDATE Identificativo SET IncrociaDocfa='S'")
            ' Unit 1 matches parcel 12/346/1 from tarsu.xml, while unit 2 (99/1/1) matches none,
            ' so only 12/346/1 should end up marked.
            Dichiarazioni.DBDocfa.ExecQry("INSERT INTO UnitaImmobiliari (IDUnitaImmobiliari, fIDImport, fIDImportIDDocfa, Sezione, Foglio, Numero, Subalterno) VALUES (1, 1, '1-TO0001', '', '12', '346', '1'), (2, 1, '1-TO0001', '', '99', '1', '1')")

            Dim f As New frmSincronizzaDatiMetriciDocfa
            ' ShowDialog runs the whole sync; the success message must be the only box it shows.
            Assert.Equal({"Sincronizzazione avvenuta con successo"}, Messaggi(Sub() f.ShowDialog()))
            Assert.Equal("Incrocio DOCFA", f.lblDescrizione.Text)
            Assert.Equal({"12/345/3 N", "12/346/1 S", "7/10/2 N"}, Incroci("IncrociaDocfa"))
            Assert.True(Sincronizzazione.DatiMetriciDocfaSincronizzati())
        End Using
    End Sub

    <Fact>
    Public Sub SincronizzaPlanimetrieSegnaSoloLeParticelleDellIndice()
        Using amb As New Ambiente
            Call New Planimetrie().EseguiImport(CartellaPlanimetrie, Path.Combine(CartellaPlanimetrie, "indice.txt"))
            TarsuImport.EseguiImport(Tarsu)
            ' Plan 9 has the foglio/numero/sub of parcel 12/346/1 but sezione 'B', and that parcel
            ' is still expected to stay 'N' below.
            Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Planimetrie (IDPlanimetria, fIDImport, Sezione, Foglio, Numero, Subalterno, NomeFile) VALUES (9, 1, 'B', '12', '346', '1', 'P0009')")

            Dim f As New frmSincronizzaDatiMetriciPlanimetrie
            Assert.Equal({"Sincronizzazione avvenuta con successo"}, Messaggi(Sub() f.ShowDialog()))
            Assert.Equal("Incrocio planimetrie", f.lblDescrizione.Text)
            Assert.Equal({"12/345/3 S", "12/346/1 N", "7/10/2 S"}, Incroci("IncrociaPlanimetria"))
            Assert.True(Sincronizzazione.DatiMetriciPlanimetrieSincronizzati())
        End Using
    End Sub

    <Fact>
    Public Sub DettaglioDocfaElencaIDocfaELePlanimetrieEPassaPdfEImmagine()
        Using amb As New Ambiente("Prodotto.Docfa=Docfa.db")
            amb.NuovoDatabase("Docfa.db", "Docfa.sql")
            TarsuImport.EseguiImport(Tarsu)
            ' The DOCFA filing whose key '1-TO0001' links the unit, plan and census rows below to
            ' it.
            Dichiarazioni.DBDocfa.ExecQry("INSERT INTO DatiGenerali VALUES ('1-TO0001', 1, 'TO0001', '2012-05-04', '55', '2012-04-01')")
            ' TipoOperazione 'V' is the code the grid is expected to show as "Variazione".
            Dichiarazioni.DBDocfa.ExecQry("INSERT INTO UnitaImmobiliari (IDUnitaImmobiliari, fIDImport, fIDImportIDDocfa, Sezione, Foglio, Numero, Subalterno, TipoOperazione) VALUES (1, 1, '1-TO0001', '', '12', '346', '1', 'V')")
            ' A plan sheet named PLN for the same filing, and its census data on parcel 12/346/1.
            Dichiarazioni.DBDocfa.ExecQry("INSERT INTO Schede VALUES (1, '1-TO0001', '1', 'PLN', 1, '1:200'); INSERT INTO DatiCensuari VALUES ('1-TO0001', '1', '', '12', '346', '1')")

            Using f As frmDocfa = Dettaglio(New frmDocfa, "346")
                Assert.Equal("Variazione", f.grdDocfa.Rows.Cast(Of DataGridViewRow).Single().Cells("DescrizioneVariazione").Value)
                Assert.Equal("PLN", f.grdPlanimetrie.Rows.Cast(Of DataGridViewRow).Single().Cells("NomeFilePlanimetrico").Value)

                ' The DOCFA archive folder for import 1 in the test folder; nothing is in it yet,
                ' so the first clicks find no file.
                Dim archivio As String = Path.Combine(amb.Cartella, "Archivio", "1")
                ' Temp is emptied so that the files checked later can only come from this test's
                ' click.
                If Directory.Exists(Temp) Then Directory.Delete(Temp, True)
                Assert.StartsWith("Impossibile trovare il file", Messaggi(Sub() f.btnDocfaGeneraPdf.PerformClick()).Single())
                ' The button comes back two seconds later.
                Ambiente.Attendi(Function() f.btnDocfaGeneraPdf.Enabled)
                ' Both the filing's DAT file and its Planimetrie subfolder now exist for the
                ' second attempt.
                Directory.CreateDirectory(Path.Combine(archivio, "Planimetrie"))
                ' The distinct content lets the copy in Temp be recognised.
                File.WriteAllText(Path.Combine(archivio, "TO0001.DAT"), "DOCFA")
                ' The hand-over starts the batch file, which this host cannot run ("Access denied" under Mono).
                Messaggi(Sub() f.btnDocfaGeneraPdf.PerformClick())
                Assert.Equal("DOCFA", File.ReadAllText(Path.Combine(Temp, "TO0001.DAT")))
                ' The generated batch file must name both the converter and the copied DAT file.
                Assert.Contains(Directory.GetFiles(Temp, "*.bat"), Function(b) File.ReadAllText(b).Contains("DocfaPDF.exe") AndAlso File.ReadAllText(b).Contains("TO0001.DAT"))

                ' The plan button works on the selected row of the plans grid.
                f.grdPlanimetrie.Rows(0).Selected = True
                Assert.EndsWith("non trovato", Messaggi(Sub() f.btnDocfaPlanimetrie.PerformClick()).Single())
                ' Only the file's presence matters here, so it is left empty.
                File.WriteAllText(Path.Combine(archivio, "Planimetrie", "PLN.001.tif"), "")
                ' Found: the image goes to rundll32.exe, which this host lacks, so the hand-over's failure is the message.
                Assert.Contains("rundll32.exe", Messaggi(Sub() f.btnDocfaPlanimetrie.PerformClick()).Single())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub DettaglioPlanimetrieElencaLePlanimetrieEPassaLImmagine()
        Using amb As New Ambiente
            Call New Planimetrie().EseguiImport(CartellaPlanimetrie, Path.Combine(CartellaPlanimetrie, "indice.txt"))
            TarsuImport.EseguiImport(Tarsu)

            Using f As frmPlanimetrie = Dettaglio(New frmPlanimetrie, "345")
                ' Parcel 345 has exactly one floor plan from the index, P0001.
                Assert.Equal("P0001", f.grdPlanimetrie.Rows.Cast(Of DataGridViewRow).Single().Cells("NomeFile").Value)
                f.grdPlanimetrie.Rows(0).Selected = True
                ' Found: the image goes to rundll32.exe, which this host lacks, so the hand-over's failure is the message.
                Assert.Contains("rundll32.exe", Messaggi(Sub() f.btnPlanimetria.PerformClick()).Single())
                ' Removes the archived image of plan P0001 in the folder of import 1, so that the
                ' next click finds nothing to open.
                File.Delete(Path.Combine(LicenseManager.ProductConfiguration.Current.PathFile, Planimetrie.NOME_CARTELLA_ARCHIVIO, "1", "P0001.001"))
                Assert.EndsWith("non trovato", Messaggi(Sub() f.btnPlanimetria.PerformClick()).Single())
            End Using
        End Using
    End Sub

End Class
