Imports System.IO
Imports System.Reflection

Public Class Docfa

    ' parametri database access prodotto docfa
    Public Const PasswordDB As String = "<DOCFA_DB_PASSWORD>"


    Private Const PATH_CONVERTER_PDF = "PDFConverter"

    Public Const NOME_CARTELLA_ARCHIVIO As String = "Archivio"
    Public Const NOME_CARTELLA_IMMAGINI_PLANIMETRIE As String = "Planimetrie"
    Public Const ESTENSIONE_IMMAGINI_PLANIMETRICHE As String = ".tif"

    ''' <summary>
    ''' Joins the root of the drive holding the running executable with the folder name: an
    ''' executable under C:\App\bin gives root C:\ and so C:\PDFConverter.
    ''' </summary>
    Public Shared ReadOnly Property PathConverterPdf()
        Get
            Return IO.Directory.GetDirectoryRoot(IO.Path.GetDirectoryName(Assembly.GetEntryAssembly.Location)) & PATH_CONVERTER_PDF
        End Get
    End Property

    ''' <summary>
    ''' Folder of the Docfa database file; each import's Archivio folder with its .DAT files and
    ''' Planimetrie subfolder is looked up beneath it.
    ''' </summary>
    Public Shared ReadOnly Property PathFile() As String
        Get
            Return Path.GetDirectoryName(Dichiarazioni.DBDocfa.DatabaseName)
        End Get
    End Property

    ''' <summary>
    ''' Column lists and ordering text go into the SQL as given, while filter values go through the
    ''' fStr and fNum helpers of DBDocfa.
    ''' </summary>
    Public Function Ricerca(ByVal colonneElenco As String, _
                            ByVal colonneElencoUnion2 As String, _
                            ByVal colonneOrdinamento As String, _
                            ByVal FiltroSezione As String, _
                            ByVal FiltroFoglio As String, _
                            ByVal FiltroNumero As String, _
                            ByVal FiltroDenominatore As String, _
                            ByVal FiltroSubalterno As String, _
                            ByVal FiltroIndirizzoFabbricato As String, _
                            ByVal consideraFiltriVuoti As Boolean) As DataTable

        Dim dtbDatiCatasto As DataTable = Nothing
        Dim sql As String

        sql = "  SELECT  " & colonneElenco
        sql &= " FROM UnitaImmobiliari"
        ' The constant true condition lets every optional filter below be appended with a leading
        ' AND.
        sql &= " WHERE 1=1 "

        ' The address filter is a substring match and is skipped when blank, whatever
        ' consideraFiltriVuoti says.
        If FiltroIndirizzoFabbricato.Trim <> "" Then
            sql &= " AND UnitaImmobiliari.Indirizzo LIKE " & Dichiarazioni.DBDocfa.fStr("%" & FiltroIndirizzoFabbricato & "%")
        End If

        ' With consideraFiltriVuoti set, a blank filter is not skipped but still compared for
        ' equality, so the search narrows to the exact cadastral key instead of widening.
        If FiltroSezione.Trim <> "" Or consideraFiltriVuoti Then
            sql &= " AND UnitaImmobiliari.Sezione = " & Dichiarazioni.DBDocfa.fStr(FiltroSezione)
        End If
        If FiltroFoglio.Trim <> "" Or consideraFiltriVuoti Then
            sql &= " AND UnitaImmobiliari.Foglio = " & Dichiarazioni.DBDocfa.fStr(FiltroFoglio)
        End If
        If FiltroNumero.Trim <> "" Or consideraFiltriVuoti Then
            sql &= " AND UnitaImmobiliari.Numero = " & Dichiarazioni.DBDocfa.fStr(FiltroNumero)
        End If
        ' Denominatore is compared as a number; when it is blank and empty filters count, rows
        ' without a denominator are matched through IS NULL instead.
        If FiltroDenominatore.Trim <> "" Or consideraFiltriVuoti Then
            If FiltroDenominatore.Trim <> "" Then
                sql &= " AND UnitaImmobiliari.Denominatore = " & Dichiarazioni.DBDocfa.fNum(FiltroDenominatore)
            Else
                sql &= " AND UnitaImmobiliari.Denominatore IS NULL "
            End If
        End If
        If FiltroSubalterno.Trim <> "" Or consideraFiltriVuoti Then
            sql &= " AND UnitaImmobiliari.Subalterno = " & Dichiarazioni.DBDocfa.fStr(FiltroSubalterno)
        End If

        If colonneOrdinamento.Trim <> "" Then
            sql &= " ORDER BY " & colonneOrdinamento
        End If

        ' ExecQry is relied on to assign the result table through its argument; the local starts
        ' as Nothing and is returned as is.
        Dichiarazioni.DBDocfa.ExecQry(sql, dtbDatiCatasto)

        Return dtbDatiCatasto

    End Function


    ''' <summary>
    ''' Unlike Ricerca, every part of the unit key is always compared, and a blank denom becomes IS
    ''' NULL.
    ''' </summary>
    Public Function CercaDocfaImmobile(ByVal sez As String, _
                                        ByVal foglio As String, _
                                            ByVal num As String, _
                                    ByVal denom As String, _
                                    ByVal subal As String) As DataTable

        Dim dtbDatiCatasto As DataTable = Nothing
        Dim sql As String

        sql = "  SELECT DISTINCT DatiGenerali.fIDImportIDDocfa,DatiGenerali.fIDImport, DatiGenerali.fIDDocfa, TipoVariazione.DescrizioneVariazione, DatiGenerali.DataRealizzazioneVariazione, DatiGenerali.NumeroMappale, DatiGenerali.DataMappale "
        sql &= " FROM (DatiGenerali "
        ' Links declarations to their units and units to the variation description; DISTINCT drops
        ' identical result rows.
        sql &= "            LEFT JOIN UnitaImmobiliari ON DatiGenerali.fIDImportIDDocfa = UnitaImmobiliari.fIDImportIDDocfa) "
        sql &= "            LEFT JOIN TipoVariazione ON UnitaImmobiliari.TipoOperazione = TipoVariazione.CodiceVariazione "
        sql &= " WHERE 1=1 "

        sql &= "    AND UnitaImmobiliari.Sezione=" & Dichiarazioni.DB.fStr(sez)
        sql &= "    AND UnitaImmobiliari.Foglio=" & Dichiarazioni.DB.fStr(foglio)
        sql &= "    AND UnitaImmobiliari.Numero=" & Dichiarazioni.DB.fStr(num)
        sql &= "    AND UnitaImmobiliari.Denominatore" & IIf(denom.Trim = "", " IS NULL ", "=" & Dichiarazioni.DB.fNum(denom))
        sql &= "    AND UnitaImmobiliari.Subalterno=" & Dichiarazioni.DB.fStr(subal)

        Dichiarazioni.DBDocfa.ExecQry(sql, dtbDatiCatasto)

        Return dtbDatiCatasto

    End Function


    ''' <summary>
    ''' Sheets are paired with census data on both the property identifier and the
    ''' import/declaration key; a blank filter returns sheets of every declaration.
    ''' </summary>
    Public Function RicercaPlanimetrie(ByVal colonneElenco As String, _
                            ByVal colonneOrdinamento As String, _
                            ByVal filtroIDImportIDDocfa As String) As DataTable

        Dim dtbDatiCatasto As DataTable = Nothing
        Dim sql As String

        sql = "  SELECT " & colonneElenco
        sql &= " FROM Schede "
        sql &= "            LEFT JOIN DatiCensuari ON (Schede.IdentificativoImmobile = DatiCensuari.IdentificativoImmobile) "
        sql &= "                                        AND (Schede.fIDImportIDDocfa = DatiCensuari.fIDImportIDDocfa) "
        sql &= " WHERE 1=1 "

        If filtroIDImportIDDocfa.Trim <> "" Then
            sql &= " AND Schede.fIDImportIDDocfa=" & Dichiarazioni.DB.fStr(filtroIDImportIDDocfa)
        End If

        If colonneOrdinamento.Trim <> "" Then
            sql &= " ORDER BY " & colonneOrdinamento
        End If

        Dichiarazioni.DBDocfa.ExecQry(sql, dtbDatiCatasto)

        Return dtbDatiCatasto

    End Function


    ''' <summary>
    ''' Converts an archived .DAT declaration to PDF by copying it into a Temp folder beside the
    ''' executable and running a generated batch file that calls DocfaPDF.exe.
    ''' </summary>
    Public Sub MostraPDFDocfa(ByVal IDImport As String, ByVal ProtocolloDocfa As String)
        Dim nomeFileDocfa As String

        ' For example IDImport 4 and protocol P1 give PathFile\Archivio\4\P1.DAT.
        nomeFileDocfa = PathFile & "\Archivio\" & IDImport & "\" & ProtocolloDocfa & ".DAT"

        ' naming file sorgente
        Dim fileSorgenteTemp As String = Path.GetDirectoryName(Assembly.GetEntryAssembly.Location) & "\" & "Temp\" & ProtocolloDocfa & ".DAT"
        ' naming file convertito
        Dim fileOutput As String = Path.GetDirectoryName(Assembly.GetEntryAssembly.Location) & "\" & "Temp\" & ProtocolloDocfa & ".PDF"
        ' naming file batch
        Dim nomeBatch As String = Path.GetDirectoryName(Assembly.GetEntryAssembly.Location) & "\" & "Temp\" & String.Format("{0:ddMMyyyyhhmmss}", Date.Now) & ".bat"


        ' verifica dell'esistenza del file .DAT
        If Not IO.File.Exists(nomeFileDocfa) Then
            ' Raised before Temp or the batch file are touched, so a missing .DAT leaves nothing
            ' behind.
            Throw New Exception("Impossibile trovare il file " & nomeFileDocfa & " per cui generare il DOCFA")
        End If

        ' creazione cartella temp, se non esiste
        If Not Directory.Exists(Path.GetDirectoryName(Assembly.GetEntryAssembly.Location) & "\" & "Temp") Then
            Directory.CreateDirectory(Path.GetDirectoryName(Assembly.GetEntryAssembly.Location) & "\" & "Temp")
        End If

        ' copia del file .DAT nella cartella temporanea
        File.Copy(nomeFileDocfa, fileSorgenteTemp, True)

        ' creazione batch per la conversione
        Dim bat As New System.IO.StreamWriter(nomeBatch)
        ' Changing to the converter folder first lets DocfaPDF.exe be found by its bare name.
        bat.WriteLine("CD " & PathConverterPdf)
        bat.WriteLine("DocfaPDF.exe """ & fileSorgenteTemp & """")
        bat.WriteLine("""" & fileOutput & """")
        bat.Close()

        ' eventuale cancellazione del fileoutput
        Try
            ' A PDF from an earlier conversion is removed first; if it cannot be deleted, for
            ' example while open in a viewer, the call fails with a short message.
            If File.Exists(fileOutput) Then File.Delete(fileOutput)
        Catch ex As Exception
            Throw New Exception("File PDF in uso")
        End Try

        ' conversione del file dat in pdf
        Dim p As New System.Diagnostics.Process
        p.StartInfo.FileName = nomeBatch
        p.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        ' The batch is started without waiting, so the method returns before the PDF exists, and
        ' the batch file stays in Temp.
        p.Start()

    End Sub

    ''' <summary>
    ''' nomeFilePlanimetrico A with numScheda 7 is padded to A.007.tif under
    ''' PathFile\Archivio\IDImport\Planimetrie.
    ''' </summary>
    Public Sub MostraPlanimetria(ByVal IDImport As String, ByVal nomeFilePlanimetrico As String, ByVal numScheda As String)
        ' percorso della planimetria
        Dim percorsoPlanimetria As String = PathFile & "\Archivio\" & IDImport & "\Planimetrie\" & nomeFilePlanimetrico & "." & numScheda.PadLeft(3, "0") & ESTENSIONE_IMMAGINI_PLANIMETRICHE

        ' verifica dell'esistenza del file
        If Not IO.File.Exists(percorsoPlanimetria) Then
            Throw New Exception("File planimetrico " & percorsoPlanimetria & " non trovato")
        End If

        ' Code to open an image in the Photo Viewer
        Dim runDll As New Process
        runDll.StartInfo.FileName = "rundll32.exe"
        ' The viewer is an entry point of shimgvw.dll in the system folder, with the image path
        ' appended after it.
        runDll.StartInfo.Arguments = Path.Combine(Environment.SystemDirectory, "shimgvw.dll")
        ' use "ImageView_Fullscreen" for full screen or without it for standard
        runDll.StartInfo.Arguments += ",ImageView_Fullscreen"

        runDll.StartInfo.Arguments += " " & percorsoPlanimetria
        runDll.StartInfo.UseShellExecute = False
        runDll.StartInfo.Verb = "open"
        runDll.Start()

    End Sub

End Class
