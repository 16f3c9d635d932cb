''' <summary>Imports of dati metrici and floor plans, through the import classes as the forms call them.</summary>
Public Class ImportTests

    Private Shared ReadOnly Tarsu As String = Path.Combine(Ambiente.Dati, "tarsu.xml")
    Private Shared ReadOnly Tares As String = Path.Combine(Ambiente.Dati, "tares2013.xml")

    <Fact>
    Public Sub ImportTarsuTrovaFabbricatiAmbientiESoggettiEPoiLoRiconosce()
        Using amb As New Ambiente
            Dim id As String = "", err As String = ""
            ' The same check runs before and after the import: a new file gives Ok, and once
            ' imported the same file gives Importato and hands back through id the number of the
            ' stored import, "1".
            Assert.Equal(TarsuImport.StatoControllo.Ok, TarsuImport.ControllaFile(id, Tarsu, err))
            TarsuImport.EseguiImport(Tarsu)
            Assert.Equal(TarsuImport.StatoControllo.Importato, TarsuImport.ControllaFile(id, Tarsu, err))
            Assert.Equal("1", id)

            Dim esplora As New TarsuEsplora
            ' Two buildings must match; the row for number 345 then supplies the Uiu_Id that keys
            ' every lookup below.
            Dim fabbricati = esplora.FabbricatoRicerca("", "12", "", "", "", "", "", "", "", "", "", False, False, 0, 0, "", "", False, "1", "")
            Assert.Equal(2, fabbricati.Rows.Count)
            ' Single throws unless exactly one row has Numero 345, so a duplicated building also
            ' fails here.
            Dim uiu As String = fabbricati.Rows.Cast(Of DataRow).Single(Function(r) r("Numero").ToString = "345")("Uiu_Id").ToString
            Assert.Equal("1-0", uiu)
            Assert.Equal("VIA ROMA 10", esplora.FabbricatoOttieniInfo(uiu)("IndirizzoFabbricato").ToString.Trim)
            ' Room names are sorted before comparing, so their query order is not checked; the
            ' subjects below are compared in the order returned.
            Assert.Equal({"A", "B", "C"}, esplora.FabbricatiDatiMetriciRicerca(uiu).Rows.Cast(Of DataRow).Select(Function(r) r("Ambiente").ToString).OrderBy(Function(a) a))
            Assert.Equal({"ACME SRL", "ROSSI"}, esplora.FabbricatiSoggettiRicerca(uiu).Rows.Cast(Of DataRow).Select(Function(r) r("Denominazione").ToString))
            ' "ross" and "torino" are given in lower case and must still find ROSSI alone, with
            ' the birth date passed as text.
            Dim rossi = esplora.SoggettiRicerca("", "ross", "", "01/01/1970", "torino", "Persone fisiche", "", "")
            Assert.Equal("01/01/1970", rossi.Rows.Cast(Of DataRow).Single()("DataNascita"))
            Assert.Equal(2, esplora.SoggettiFabbricatiRicerca(False, "RSSMRA70A01L219X", "ROSSI", "MARIO", "1", "01/01/1970", "L219").Rows.Count)
            ' After a TARSU import, the DISTINCT read of IncrociaDocfa gives "N".
            Assert.Equal("N", amb.Valore("SELECT DISTINCT IncrociaDocfa FROM Identificativo"))
        End Using
    End Sub

    <Fact>
    Public Sub ImportTaresPortaLaSuperficieTotaleENonAccettaFileEstranei()
        Using amb As New Ambiente
            Dim id As String = "", err As String = ""
            Assert.Equal(TaresImport.StatoControllo.Ok, TaresImport.ControllaFile(id, Tares, err))
            TaresImport.EseguiImport(Tares)
            Assert.Equal(TaresImport.StatoControllo.Importato, TaresImport.ControllaFile(id, Tares, err))
            ' The TARSU check does not take the file imported as TARES for one of its own, so each
            ' import type keeps its own record of files.
            Assert.Equal(TarsuImport.StatoControllo.Ok, TarsuImport.ControllaFile(id, Tares, err))

            ' The single matching row has a total surface of 75, which lies between the "70" and
            ' "80" arguments.
            Dim fabbricati = New TarsuEsplora().FabbricatoRicerca("", "20", "1", "", "", "", "", "", "", "", "", False, False, 0, 0, "70", "80", False, "2", "")
            Assert.Equal(75.0, CDbl(fabbricati.Rows.Cast(Of DataRow).Single()("SuperficieTotale")))

            Dim estraneo As String = Path.Combine(amb.Cartella, "altro.xml")
            File.WriteAllText(estraneo, "<Libri><Libro>Uno</Libro></Libri>")
            ' Well-formed XML with an unrelated root element is refused rather than reported as
            ' Ok.
            Assert.Equal(TaresImport.StatoControllo.FileNonImportabile, TaresImport.ControllaFile(id, estraneo, err))
            Assert.Equal(TarsuImport.StatoControllo.FileNonImportabile, TarsuImport.ControllaFile(id, Path.Combine(Ambiente.Dati, "Planimetrie", "indice.txt"), err))
        End Using
    End Sub

    <Fact>
    Public Sub ImportPlanimetrieArchiviaIFileERiepilogoEliminaIFlussi()
        Using amb As New Ambiente
            Dim cartella As String = Path.Combine(Ambiente.Dati, "Planimetrie")
            ' Plans of import 1 are archived in a subfolder named after the import number, under
            ' the product's PathFile.
            Dim archivio As String = Path.Combine(LicenseManager.ProductConfiguration.Current.PathFile, Planimetrie.NOME_CARTELLA_ARCHIVIO, "1")
            Dim pl As New Planimetrie
            ' A plan file that cannot be read stops the import and leaves nothing behind, so it can be run again.
            Using bloccato As New FileStream(Path.Combine(cartella, "P0002.001"), FileMode.Open, FileAccess.Read, FileShare.None)
                ' FileShare.None on the open stream makes the import's read of P0002.001 fail with
                ' IOException.
                Assert.Throws(Of IOException)(Sub() pl.EseguiImport(cartella, Path.Combine(cartella, "indice.txt")))
            End Using
            Assert.False(Directory.Exists(archivio))
            ' Opening the index exclusively and closing it at once throws if the failed run left a
            ' handle open on it.
            File.Open(Path.Combine(cartella, "indice.txt"), FileMode.Open, FileAccess.ReadWrite, FileShare.None).Dispose()
            ' The rerun archives into folder "1" too, so the failed run used up no import number.
            pl.EseguiImport(cartella, Path.Combine(cartella, "indice.txt"))
            TarsuImport.EseguiImport(Tarsu)

            ' This row shares Foglio, Numero and Subalterno with P0001 but has Sezione 'B', and
            ' the search with an empty first argument must still return P0001 alone.
            Dichiarazioni.DB.ExecQry("INSERT INTO CAT_Planimetrie (IDPlanimetria, fIDImport, Sezione, Foglio, Numero, Subalterno, NomeFile) VALUES (9, 1, 'B', '12', '345', '3', 'P0009')")
            Dim righe As DataTable = Planimetrie.Ricerca("", "12", "345", "3")
            Assert.Equal("P0001", righe.Rows.Cast(Of DataRow).Single()("NomeFile"))
            Assert.True(File.Exists(Path.Combine(archivio, "P0002.001")))
            Assert.Equal(2L, Planimetrie.RicercaRiepilogoFlussi("IDImport,DataImportazione,NumeroRighe", "DataImportazione").Rows(0)("NumeroRighe"))
            Assert.Equal(Date.Today, Planimetrie.RicercaRiepilogoFlussi("IDImport,DataImportazione,NumeroRighe", "").Rows(0)("DataImportazione"))

            Dim esplora As New TarsuEsplora
            Dichiarazioni.DB.ExecQry("INSERT INTO DatiOut (IDImport, Comune, DatiOut_Id) VALUES (1, 'L219', '1')")
            Dim flussi = esplora.OttieniRiepilogoFlussi()
            ' One row only: the plan import, also numbered 1, does not appear in this summary.
            Assert.Equal(1, flussi.Rows.Count)
            Assert.Equal("Dati metrici TARSU", flussi.Rows(0)("DescrizioneTipoImport"))
            ' The code L219 stored in DatiOut above is shown as the name TORINO.
            Assert.Equal("TORINO", flussi.Rows(0)("comune"))
            Assert.Equal(New Date(2013, 1, 1), flussi.Rows(0)("DataIniziale"))

            esplora.EliminaFlusso("1")
            Planimetrie.EliminaFlusso("1")
            Assert.Equal(0, esplora.OttieniRiepilogoFlussi().Rows.Count)
            ' The two deletions together remove the TARSU rows and every plan row of import 1, the
            ' hand-inserted one included.
            Assert.Equal(0L, amb.Valore("SELECT COUNT(*) FROM Pf"))
            Assert.Equal(0L, amb.Valore("SELECT COUNT(*) FROM CAT_Planimetrie"))
        End Using
    End Sub

    <Fact>
    Public Sub ImportoAPosizioneFissaSottoLUnita()
        ' With three decimal digits the last three of "00042" are the fraction: 00 and 042 give
        ' 0.042.
        Assert.Equal("0.042", New InfoField("Importo", InfoField.Tipo.NumericoIIIIIIIDDD, 0, 5).OttieniValoreDB("00042"))
        ' With two decimal digits "05" is 0 units and 05 hundredths, so 0.05.
        Assert.Equal("0.05", New InfoField("Importo", InfoField.Tipo.NumericoIIIIIIIDD, 0, 0).FormattaValoreDB("05"))
    End Sub

End Class
