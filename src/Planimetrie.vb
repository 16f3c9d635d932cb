' Imports cadastral floor-plan flows into CAT_PlanimetrieImport and CAT_Planimetrie and serves
' their archived image files. EseguiImport reads a text file line by line inside one transaction.
' It writes a header row, then one detail row per line using the field layout the constructor
' builds. It then copies the source folder's files into ArchivioPlanimetrie\<IDImport> under the
' configured PathFile. Ricerca, MostraPlanimetria, Esporta and ApriFileAvviso find files by
' rebuilding that same folder path, so the folder name and the ".001" suffix must stay in step
' across them.
Imports Updater
Imports System
Imports System.IO
Imports System.Windows.Forms
Imports LicenseManager
Imports Dichiarazioni
Public Class Planimetrie


    ''' <summary>
    ''' Folder below ProductConfiguration.Current.PathFile holding one subfolder per import, named
    ''' by its IDImport; every path in this class is built as
    ''' PathFile\ArchivioPlanimetrie\&lt;IDImport&gt;\...
    ''' </summary>
    Public Const NOME_CARTELLA_ARCHIVIO As String = "ArchivioPlanimetrie"


    ''' <summary>
    ''' Progress notification; EseguiImport raises it once per line, before reading that line, and
    ''' passes the import file name as both the second and the third argument.
    ''' </summary>
    Public Delegate Sub MessaggioImportDelegato(ByVal messaggio As String, ByVal fileNameParteIniziale As String, ByVal path As String)
    Public Event MessaggioImport As MessaggioImportDelegato


    Public Enum StatoControllo
        Ok
        Importato
        FileNonImportabile
        FileMancanti
    End Enum


    'TRACCIATO PLANIMETRIE
    '------------------------------------------------------------------
    Private Tracciato_Planimetrie As New List(Of InfoField)
    ''' <summary>
    ''' Rebuilds the layout from scratch, replacing any previous list; the constructor calls it, so
    ''' an instance has the nine fields before EseguiImport runs.
    ''' </summary>
    Public Sub InizializzaTracciato()
        ' The list order fixes the column order of each CAT_Planimetrie insert, because
        ' EseguiImport appends names and values in one loop over this list.
        Tracciato_Planimetrie = New List(Of InfoField) From {
            New InfoField("Comune", InfoField.Tipo.Alfanumerico, 0, 0, True, Nothing, True, False, 1, 1, Nothing, "Comune", True),
            New InfoField("Campo1", InfoField.Tipo.Alfanumerico, 1, 0, True, Nothing, True, False, 1, 1, Nothing, "Campo1", True),
            New InfoField("Identificativo", InfoField.Tipo.Alfanumerico, 2, 0, True, Nothing, True, False, 1, 1, Nothing, "Identificativo", True),
            New InfoField("Sezione", InfoField.Tipo.Alfanumerico, 3, 0, True, Nothing, True, False, 1, 1, Nothing, "Sezione", True),
            New InfoField("Foglio", InfoField.Tipo.Alfanumerico, 4, 0, True, Nothing, True, False, 1, 1, Nothing, "Foglio", True),
            New InfoField("Numero", InfoField.Tipo.Alfanumerico, 5, 0, True, Nothing, True, False, 1, 1, Nothing, "Numero", True),
            New InfoField("Denominatore", InfoField.Tipo.Alfanumerico, 6, 0, True, Nothing, True, False, 1, 1, Nothing, "Denominatore", True),
            New InfoField("Subalterno", InfoField.Tipo.Alfanumerico, 7, 0, True, Nothing, True, False, 1, 1, Nothing, "Subalterno", True),
            New InfoField("NomeFile", InfoField.Tipo.Alfanumerico, 8, 0, False, Nothing, True, False, 1, 1, Nothing, "NomeFile", True)
        }
    End Sub

    Public Function ControllaFile(ByRef IDImport As String, ByVal fileNameIniziale As String, ByVal path As String) As StatoControllo
        Dim ris As StatoControllo

        Try

            ris = StatoControllo.Ok
        Catch ex As Exception
            ris = StatoControllo.FileNonImportabile
        End Try

        Return ris
    End Function


    Public Sub New()
        InizializzaTracciato()
    End Sub

    ''' <summary>
    ''' Returns the matching CAT_Planimetrie rows in the DataTable filled by DB.ExecQry; with no
    ''' declared return type, callers receive it as Object. A row matches only if all four keys are
    ''' equal.
    ''' </summary>
    Public Shared Function Ricerca(ByVal sezione As String, ByVal foglio As String, ByVal numero As String, ByVal subalterno As String)

        Dim sql As String
        Dim DT As DataTable = Nothing


        sql = "  SELECT IDPlanimetria,fIDImport,Comune,Identificativo,NomeFile,"
        ' PercorsoFile is computed by the query itself: archive root, fIDImport, a backslash,
        ' NomeFile, then ".001" ("1" padded to three digits), e.g. import 7 with NomeFile ABC
        ' gives ...\ArchivioPlanimetrie\7\ABC.001.
        sql = sql & DB.Concat(DB.fStr(LicenseManager.ProductConfiguration.Current.PathFile & "\" & Planimetrie.NOME_CARTELLA_ARCHIVIO & "\"), "fIDImport", "'\'", "NomeFile", DB.fStr("." & "1".PadLeft(3, "0"c))) & " AS PercorsoFile"
        sql = sql & " FROM CAT_Planimetrie WHERE 1=1 "

        sql = sql & " AND Sezione=" & DB.fStr(sezione)
        sql = sql & " AND Foglio=" & DB.fStr(foglio)
        sql = sql & " AND Numero=" & DB.fStr(numero)
        sql = sql & " AND Subalterno=" & DB.fStr(subalterno)

        DB.ExecQry(sql, DT)

        Return DT

    End Function

    Public Sub MostraPlanimetria(ByVal IDImport As String, ByVal nomeFilePlanimetrico As String)

        ' Same layout as Ricerca's PercorsoFile:
        ' PathFile\ArchivioPlanimetrie\<IDImport>\<name>.001.
        Dim pathFile As String = LicenseManager.ProductConfiguration.Current.PathFile & "\" & Planimetrie.NOME_CARTELLA_ARCHIVIO & "\" & IDImport & "\" & nomeFilePlanimetrico & "." & "1".PadLeft(3, "0"c)

        ' Falls back by appending to the current candidate: name.001, then name.001.tif, then
        ' name.001.tiff (the trailing "f" turns .tif into .tiff); each later name is tried only if
        ' the previous one is missing.
        If Not File.Exists(pathFile) Then
            pathFile = pathFile & ".tif"
        End If

        If Not File.Exists(pathFile) Then
            pathFile = pathFile & "f"
        End If

        ' When none of the three exists, the message shows the last candidate tried, the .tiff
        ' name.
        If Not File.Exists(pathFile) Then
            Throw New Exception("File planimetrico " & pathFile & " non trovato")
        End If



        'apro il file
        '(controllo versione win)
        Dim sistemaOperativo As OperatingSystem = Environment.OSVersion
        ' Major below 5, or exactly 5.0, means a Windows release older than XP (5.1); there the
        ' file opens through its shell file association instead of the viewer below.
        If sistemaOperativo.Version.Major < 5 Or (sistemaOperativo.Version.Major = 5 And sistemaOperativo.Version.Minor = 0) Then
            'version win precedente a xp
            Process.Start(pathFile)
            Return
        End If

        'version win >= xp
        Dim p As Process = New Process()
        ' From XP on, the image opens full screen in the Windows picture viewer, by having
        ' rundll32 call ImageView_Fullscreen in shimgvw.dll from the system directory, with the
        ' file path after a space.
        p.StartInfo.FileName = "rundll32.exe"
        p.StartInfo.Arguments = Path.Combine(Environment.SystemDirectory, "shimgvw.dll")
        p.StartInfo.Arguments = p.StartInfo.Arguments + ",ImageView_Fullscreen"
        p.StartInfo.Arguments = p.StartInfo.Arguments + " " + pathFile
        p.StartInfo.UseShellExecute = False
        p.StartInfo.Verb = "open"
        p.Start()

    End Sub

    ''' <summary>
    ''' Builds the notice PDF name from the first three space-separated tokens of the protocol
    ''' number; fewer than three tokens raise IndexOutOfRangeException before any file check.
    ''' </summary>
    Public Shared Sub ApriFileAvviso(ByVal IDImport As String, ByVal numProtocollo As String)

        Dim pathFile As String = LicenseManager.ProductConfiguration.Current.PathFile & "\" & Planimetrie.NOME_CARTELLA_ARCHIVIO & "\" & IDImport & "\"

        Dim splitNumProt() As String = numProtocollo.Split(" "c)

        ' Order is second token, first token, "-", third token without leading zeros; e.g. "AB 12
        ' 007" gives 12AB-7.pdf.
        pathFile = pathFile & splitNumProt(1) & splitNumProt(0) & "-" & splitNumProt(2).TrimStart("0"c) & ".pdf"

        If Not File.Exists(pathFile) Then
            Throw New Exception("File di avviso non trovato")
        End If

        Process.Start(pathFile)

    End Sub

    ''' <summary>
    ''' colonneElenco goes verbatim into the SELECT list and colonneOrdinamento into ORDER BY, so
    ''' both must be valid SQL for CAT_PlanimetrieImport; a blank ordering string adds no ORDER BY,
    ''' while Nothing fails on Trim.
    ''' </summary>
    Public Shared Function RicercaRiepilogoFlussi(ByVal colonneElenco As String, ByVal colonneOrdinamento As String) As DataTable

        Dim DT As New DataTable
        Dim sql As String

        sql = "  SELECT " & colonneElenco
        sql = sql & " FROM CAT_PlanimetrieImport "
        sql = sql & " WHERE 1=1 "

        If colonneOrdinamento.Trim <> "" Then
            sql = sql & " ORDER BY " & colonneOrdinamento
        End If

        DB.ExecQry(sql, DT)

        Return DT

    End Function

    ''' <summary>
    ''' Removes the import's detail rows before its header row; the two deletes run as separate
    ''' statements with no transaction.
    ''' </summary>
    Public Shared Sub EliminaFlusso(ByVal idImport As String)

        DB.ExecQry("DELETE FROM CAT_Planimetrie WHERE fIDImport=" & DB.fNum(idImport))
        DB.ExecQry("DELETE FROM CAT_PlanimetrieImport WHERE IDImport=" & DB.fNum(idImport))

    End Sub

    ''' <summary>
    ''' The existence check runs only after the user confirms the dialog, so cancelling never
    ''' raises; only the .001 name is looked up, and the copy overwrites an existing target file.
    ''' </summary>
    Public Sub Esporta(ByVal IDImport As String, ByVal nomeFilePlanimetrico As String)

        '1 - Apre finestra di salvataggio e lascia scegliere path e nome file
        '2 - Copia il file dal percorso archivioPlanimetrie




        Dim pathFile As String = LicenseManager.ProductConfiguration.Current.PathFile & "\" & Planimetrie.NOME_CARTELLA_ARCHIVIO & "\" & IDImport & "\" & nomeFilePlanimetrico & "." & "1".PadLeft(3, "0"c)


        Dim saveFileDialog1 As New SaveFileDialog()
        saveFileDialog1.Filter = "File planimetrico *.tiff|*.tiff"
        Dim res As DialogResult = saveFileDialog1.ShowDialog()
        If res = DialogResult.OK Then

            'The user clicked OK; Process the file here
            Dim strFile As String = saveFileDialog1.FileName
            If Not File.Exists(pathFile) Then
                Throw New Exception("File planimetrico " & pathFile & " non trovato")
            End If

            File.Copy(pathFile, strFile, True)

        End If

    End Sub

    ''' <summary>
    ''' Matches the layout field's name against elencoColonne, trimmed and upper-cased. On the first
    ''' match it appends the bracketed column to sqlCampi, and the formatted value at the same index
    ''' of elencoCampi to sqlValori, each with a leading comma, and returns True. With no match,
    ''' both strings stay unchanged and the result is False.
    ''' </summary>
    Public Function AggiungiCampoSeEsiste(ByVal elencoColonne() As String, ByVal elencoCampi() As String, ByVal campoTracciato As InfoField, ByRef sqlCampi As String, ByRef sqlValori As String) As Boolean
        AggiungiCampoSeEsiste = False
        For i As Integer = 0 To elencoColonne.Length - 1
            If elencoColonne(i).Trim.ToUpper = campoTracciato.Nome.Trim.ToUpper Then
                sqlCampi = sqlCampi & ",[" & campoTracciato.NomeDatabase & "]"
                sqlValori = sqlValori & "," & campoTracciato.FormattaValoreDB(elencoCampi(i), False)
                Return True
            End If
        Next
    End Function

    ''' <summary>
    ''' path is the folder whose files are copied to the archive; nomeFile is the text file read
    ''' line by line. Every insert shares one connection and transaction, and Commit comes only
    ''' after all lines are inserted and all files are copied.
    ''' </summary>
    Public Sub EseguiImport(ByVal path As String, ByVal nomeFile As String)

        Dim connessione As Common.DbConnection
        Dim transazione As Common.DbTransaction

        connessione = DB.GetNewConnection
        transazione = connessione.BeginTransaction
        Dim sr As StreamReader = Nothing
        Dim pathPlanimetrie As String = ""
        Try


            sr = New StreamReader(nomeFile)

            Dim rigaLetta As String = ""

            Dim campiEstrapolati() As String
            Dim campoTracciato As InfoField

            Dim numerorighetotali As Integer
            Dim numerorigaattuale As Integer

            Dim sqlCampi As String
            Dim sqlValori As String
            Dim sql As String
            Dim condiz As String


            Dim CampoAggiunto As Boolean

            ' The header ID is drawn inside the transaction and reused as the archive subfolder
            ' name and as fIDImport of every detail row.
            Dim IDImport As String = DB.ProssimoID(Dichiarazioni.CAT_PlanimetrieImport._IDImport, Dichiarazioni.CAT_PlanimetrieImport._TableName, connessione, transazione)

            '-----------------------
            'CARTELLA PLANIMETRIE
            '-----------------------

            pathPlanimetrie = LicenseManager.ProductConfiguration.Current.PathFile & "\" & Planimetrie.NOME_CARTELLA_ARCHIVIO & "\" & IDImport
            ' A leftover folder with the same ID is wiped so the copy step starts empty; CopyTo
            ' below does not overwrite and would fail on an existing file.
            If Directory.Exists(pathPlanimetrie) Then Directory.Delete(pathPlanimetrie, True)
            Directory.CreateDirectory(pathPlanimetrie)


            '----------
            'IMPORT
            '----------

            numerorigaattuale = 0
            numerorighetotali = FileOttieniNumeroRighe(nomeFile)

            '-----------------------
            'TESTATA IMPORT
            '-----------------------

            sql = "  INSERT INTO " & Dichiarazioni.CAT_PlanimetrieImport._TableName & "(" & Dichiarazioni.CAT_PlanimetrieImport._IDImport _
            & "     ," & Dichiarazioni.CAT_PlanimetrieImport._DataImportazione _
            & "                                                " & "," & Dichiarazioni.CAT_PlanimetrieImport._NumeroRighe & ") "
            ' The import date comes from Date.Now.ToShortDateString, so the time of day is
            ' dropped; NumeroRighe stores the line count taken before reading.
            sql = sql & " VALUES (" & DB.fNum(IDImport) _
                            & "," & DB.fDate(Date.Now.ToShortDateString) _
                            & "," & DB.fNum(numerorighetotali) _
                            & ")"

            DB.ExecQry(sql, connessione, transazione)

            '-----------------
            'LETTURA DEL FILE
            '-----------------
            While Not sr.EndOfStream

                Try

                    'raise degli eventi per notificare al program del processo in esecuzione
                    numerorigaattuale += 1
                    ' For a three-line file, the second pass reports "Import file: riga 2 di 3".
                    RaiseEvent MessaggioImport("Import file: riga " & numerorigaattuale.ToString & " di " & numerorighetotali, nomeFile, nomeFile)


                    rigaLetta = sr.ReadLine()
                    campiEstrapolati = rigaLetta.Split("|"c)


                    'CREAZIONE SQL AGGIORNAMENTO/INSERIMENTO DATABASE  
                    '----------------------------------------------------
                    condiz = ""
                    sqlCampi = ""
                    sqlValori = ""
                    CampoAggiunto = False


                    'PLANIMETRIE
                    For Each campoTracciato In Tracciato_Planimetrie
                        ' Names and values are appended in the same loop, each with a leading
                        ' comma, so column i always pairs with value i and the list follows
                        ' fIDImport in the INSERT below; values are taken by position from the raw
                        ' line.
                        condiz = condiz & "," & campoTracciato.NomeDatabase
                        sqlValori = sqlValori & "," & campoTracciato.OttieniValorePosizionaleDB(rigaLetta)
                        CampoAggiunto = True
                    Next

                    ' CampoAggiunto is True whenever the layout has at least one field, so with
                    ' the nine-field layout each line inserts a row.
                    If CampoAggiunto Then
                        'CAT_Planimetrie
                        sql = "  INSERT INTO " & Dichiarazioni.CAT_Planimetrie._TableName & "(" & Dichiarazioni.CAT_Planimetrie._IDPlanimetria _
                                        & "                                                " _
                                        & "                         " & "," & Dichiarazioni.CAT_Planimetrie._fIDImport _
                                        & "                         " & condiz _
                                        & ") "
                        ' Each detail row draws its own next IDPlanimetria within the same
                        ' transaction.
                        sql = sql & " VALUES             (" & DB.fNum(Dichiarazioni.DB.ProssimoID(Dichiarazioni.CAT_Planimetrie._IDPlanimetria, Dichiarazioni.CAT_Planimetrie._TableName, connessione, transazione)) _
                                                & "," & DB.fNum(IDImport) _
                                                & sqlValori _
                                                & ")"

                        DB.ExecQry(sql, connessione, transazione)
                    End If


                Catch ex As Exception

                    ' A failing line closes the reader, rolls back and rethrows with its 1-based
                    ' line number; the outer Catch then removes the archive folder.
                    sr.Close()
                    transazione.Rollback()
                    Throw New Exception("Errore durante l'importazione del file, riga " & numerorigaattuale.ToString & ":" & ex.Message)

                End Try


            End While

            Dim di As New IO.DirectoryInfo(path)

            ' Copies every file of the source folder into the import's archive folder; this runs
            ' before Commit, so a copy error still undoes the database work.
            For Each dri As IO.FileInfo In di.GetFiles("*.*")
                dri.CopyTo(pathPlanimetrie & "\" & IO.Path.GetFileName(dri.FullName))
            Next

            sr.Close()
            transazione.Commit()
        Catch
            ' Whatever fails, the file copy included, no archive folder is left behind.
            If Directory.Exists(pathPlanimetrie) Then Directory.Delete(pathPlanimetrie, True)
            Throw
        Finally
            ' Disposing a transaction that was not committed rolls it back.
            If sr IsNot Nothing Then sr.Close()
            transazione.Dispose()
            connessione.Close()
        End Try

    End Sub
End Class
