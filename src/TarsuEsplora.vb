' Queries imported cadastral batches for buildings, which are Uiu rows with their Identificativo,
' Indirizzo, Ubicazione, DatiNuovi and DatiMetrici data, and for the Pf ('Persona Fisica') and Pnf
' ('Persona Giuridica') subjects linked to them through Soggetti. The query methods build an
' Access-style SQL string and pass it with a DataTable to DB.ExecQry. They then return that table,
' its first row, or Nothing when no row came back. The two print methods chain these lookups into
' an HTML file under a Temp folder beside the entry assembly and return its path.
' FabbricatoRicerca sorts its rows so that RimuoviFabbricatiDoppioni can drop repeated
' identifiers, and EliminaFlusso clears one batch from every batch table. The class keeps no
' fields, so calls share nothing but the database.
Imports Dichiarazioni

Public Class TarsuEsplora

    ''' <summary>
    ''' Crea il file html per l'anteprima di stampa con il dettaglio del fabbricato passato e ne ritorna il percorso
    ''' </summary>
    Public Function FabbricatoStampaDettaglio(ByVal uiu As String) As String
        '--crea directory se non esiste
        If IO.Directory.Exists(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\") = False Then
            ' Both print methods write into this same Temp folder next to the entry assembly's
            ' file; the existence check only skips the create call when the folder is already
            ' there.
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\")
        End If
        '--scrive file html per la stampa
        Using file As IO.StreamWriter = IO.File.CreateText(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\riepfabb.html")
            ' File.CreateText overwrites riepfabb.html on every call, so only the latest building
            ' preview is kept on disk.
            file.WriteLine("<html>")
            ' The meta tag declares UTF-8, which is the encoding File.CreateText writes, so
            ' accented labels such as Località render as written.
            file.WriteLine("<head><meta http-equiv='Content-Type' content='text/html;charset=utf-8' /> ")
            file.WriteLine("<style>")
            file.WriteLine(".testo{font-size:13px;width:720px;}")
            file.WriteLine("</style>")
            file.WriteLine("</head>")
            file.WriteLine("<body>")
            ' The building row is looked up only after the head and the opening body tag are
            ' written; FabbricatoOttieniInfo gives Nothing when no Uiu row has this Uiu_Id.
            Dim riga As DataRow = FabbricatoOttieniInfo(uiu)
            Dim tbl As DataTable
            If riga Is Nothing Then
                ' When the building is missing, the caller gets an empty string instead of the
                ' path, and the file keeps only the lines written so far; the Using block still
                ' disposes the writer after this Close.
                file.Close()
                Return ""
            Else
                ' A single-cell outer table wraps every section, so the page stays centred at 720
                ' pixels like the .testo class defined in the head.
                file.WriteLine("<table align=""center"" class=""testo"" style=""width:720;"">")
                file.WriteLine("<tr><td>")
                file.WriteLine("<div style=""font-size:14px;"" align=""center""><b>RIEPILOGO FABBRICATO</b></div><br><b>-DATI FABBRICATO:</b>")
                file.WriteLine("<table width=""100%"" class=""testo"">")
                file.WriteLine("<tr>")
                file.WriteLine("<td>")
                file.WriteLine("<b>Cat.</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Descrizione Cat.</b>")
                file.WriteLine("</td>")


                file.WriteLine("<td>")
                file.WriteLine("<b>Sezione</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Foglio</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Numero</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Subalterno</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Superficie catastale</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Superficie totale TARES</b>")
                file.WriteLine("</td>")

                file.WriteLine("</tr>")


                ' Each field is printed exactly as ToString returns it, so a DBNull coming from a
                ' LEFT JOIN that matched nothing prints as an empty cell.
                file.WriteLine("<tr>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("Categoria").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("DescrizioneCategoria").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("SezUrb").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("Foglio").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("Numero").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("Sub").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                ' Superficie is taken from Uiu, while the next column comes from DatiNuovi and
                ' appears under the TARES heading; either can be empty independently.
                file.WriteLine(riga.Item("Superficie").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("SuperficieTotale").ToString)
                file.WriteLine("</td>")

                file.WriteLine("</tr>")
                file.WriteLine("</table>")
                ' The address block is a separate table without the 100% width, so its columns
                ' size to their content.
                file.WriteLine("<table class=""testo"">")
                file.WriteLine("<tr>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Indirizzo Fabbricato</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Località</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Piano</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Interno</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Scala</b>")
                file.WriteLine("</td>")

                ' Two empty heading cells, mirrored by two empty data cells below, keep this table
                ' at seven columns like the subject table.
                file.WriteLine("<td>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("</td>")

                file.WriteLine("</tr>")

                file.WriteLine("<tr>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("IndirizzoFabbricato").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("Localita").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("Piano").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("Interno").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("Scala").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("</td>")

                file.WriteLine("</tr>")

                file.WriteLine("</table>")

                ' The metric section follows a horizontal rule; the same heading labels are reused
                ' in the subject preview.
                file.WriteLine("<hr align='center' height='1'>")
                file.WriteLine("<b>-DATI METRICI FABBRICATO:</b><br>")
                ' tbl holds every DatiMetrici row of this Uiu, with the description taken from
                ' TipAmbienti; an empty table still prints the heading row.
                tbl = FabbricatiDatiMetriciRicerca(uiu)
                file.WriteLine("<table class=""testo"">")
                file.WriteLine("<tr>")
                file.WriteLine("<td>")
                file.WriteLine("<b>Ambiente</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Descrizione ambiente</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Superficie ambiente</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Altezza</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Altezza massima</b>")
                file.WriteLine("</td>")

                file.WriteLine("</tr>")
                ' riga is reused as the loop variable, which works because all of the building
                ' row's fields were written above; from here on riga no longer refers to the
                ' building.
                For Each riga In tbl.Rows
                    file.WriteLine("<tr>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("Ambiente").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("DescrizioneAmbiente").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("SuperficieA").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("Altezza").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("AltezzaMax").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("</tr>")

                Next
                file.WriteLine("</table>")

                file.WriteLine("<br><b>-SOGGETTI COINTESTATARI:</b><br>")
                ' The subject list mixes Pf and Pnf rows ordered by Denominazione; a Pnf subject
                ' appears only if its Sede matches a Comuni row.
                tbl = FabbricatiSoggettiRicerca(uiu)
                file.WriteLine("<table class=""testo"">")
                file.WriteLine("<tr>")
                file.WriteLine("<td>")
                file.WriteLine("<b>Cod. Fisc</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Cognome o Denominazione</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Nome</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Sesso</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Data Nasc.</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Com. Nasc. o Sede</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Prov. Nasc.</b>")
                file.WriteLine("</td>")

                file.WriteLine("</tr>")
                ' Pnf rows carry empty strings for Nome, Sesso and DataNascita, so those cells
                ' stay blank for entities.
                For Each riga In tbl.Rows
                    file.WriteLine("<tr>")
                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("CF").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("Denominazione").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("Nome").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("Sesso").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("DataNascita").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("comune").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("provincia").ToString)
                    file.WriteLine("</td>")
                    file.WriteLine("</tr>")
                Next
                file.WriteLine("</table>")


                file.WriteLine("</td></tr>")
                file.WriteLine("</table>")
            End If


            ' These closing tags are reached only when the building was found, because the Nothing
            ' branch has already returned.
            file.WriteLine("</body>")
            file.WriteLine("</html>")
            ' The path returned below is rebuilt from the same expression used to create the file,
            ' so the two must be kept in step.
            file.Close()
        End Using
        '--ritorna il percorso del file html

        Return IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\riepfabb.html"

    End Function

    ''' <summary>
    ''' Crea il file html per l'anteprima di stampa con il dettaglio del soggetto passato e ne ritorna il percorso
    ''' </summary>
    Public Function SoggettoStampaDettaglio(ByVal flagGiuridica As Boolean, ByVal cf As String, ByVal denominazione As String, ByVal nome As String, ByVal sesso As String, ByVal datanasc As String, ByVal com As String) As String
        '--crea directory se non esiste
        If IO.Directory.Exists(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\") = False Then
            ' Shares the Temp folder with the building preview but writes to its own file name.
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\")
        End If
        '--scrive file html per la stampa
        Using file As IO.StreamWriter = IO.File.CreateText(IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\riepsogg.html")
            ' riepsogg.html is overwritten on each call, so only the latest subject preview
            ' survives.
            file.WriteLine("<html>")
            file.WriteLine("<head><meta http-equiv='Content-Type' content='text/html;charset=utf-8' /> ")
            file.WriteLine("<style>")
            file.WriteLine(".testo{font-size:13px;width:720px;}")
            file.WriteLine("</style>")
            file.WriteLine("</head>")
            file.WriteLine("<body>")
            Dim tbl As DataTable
            Dim riga As DataRow
            ' SoggettoDettaglio needs an exact match on the passed fields; with no match the page
            ' gets only an empty body, and unlike the building preview the path is still returned.
            riga = SoggettoDettaglio(cf, denominazione, nome, sesso, datanasc, com)
            If riga Is Nothing = False Then

                file.WriteLine("<table align=""center"" class=""testo"" style=""width:720;"">")
                file.WriteLine("<tr><td>")
                file.WriteLine("<div style=""font-size:14px;"" align=""center""><b>RIEPILOGO SOGGETTO</b></div><br><b>-DATI SOGGETTO:</b>")
                tbl = FabbricatiSoggettiRicerca("")
                file.WriteLine("<table class=""testo"">")
                file.WriteLine("<tr>")
                file.WriteLine("<td>")
                file.WriteLine("<b>Cod. Fisc</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Cognome o Denominazione</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Nome</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Sesso</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Data Nasc.</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Com. Nasc. o Sede</b>")
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine("<b>Prov. Nasc.</b>")
                file.WriteLine("</td>")

                file.WriteLine("</tr>")

                ' The single data row comes from the SoggettoDettaglio result, whose column names
                ' match the ones read in the building preview's subject loop.
                file.WriteLine("<tr>")
                file.WriteLine("<td>")
                file.WriteLine(riga.Item("CF").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("Denominazione").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("Nome").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("Sesso").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("DataNascita").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("comune").ToString)
                file.WriteLine("</td>")

                file.WriteLine("<td>")
                file.WriteLine(riga.Item("provincia").ToString)
                file.WriteLine("</td>")
                file.WriteLine("</tr>")
                file.WriteLine("</table>")

                file.WriteLine("<hr align='center' height='1'>")

                ' flagGiuridica selects whether the linked Uiu_Id values are read through Pnf or
                ' Pf, and one row per building is returned with the same column names as
                ' FabbricatoOttieniInfo.
                tbl = SoggettiFabbricatiRicerca(flagGiuridica, cf, denominazione, nome, sesso, datanasc, com)
                ' For Each evaluates tbl.Rows once at the start, so reassigning tbl to the metric
                ' table inside the loop does not change which buildings the loop visits; each
                ' building repeats the full block of headings.
                For Each riga In tbl.Rows
                    file.WriteLine("<b>-DATI FABBRICATO:</b><br>")
                    file.WriteLine("<table width=""100%"" class=""testo"">")
                    file.WriteLine("<tr>")
                    file.WriteLine("<td>")
                    file.WriteLine("<b>Cat.</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Descrizione Cat.</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Sezione</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Foglio</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Numero</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Subalterno</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Superficie catastale</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Superficie Totale TARES</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("</tr>")


                    file.WriteLine("<tr>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("Categoria").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("DescrizioneCategoria").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("SezUrb").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("Foglio").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("Numero").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("Sub").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("Superficie").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("SuperficieTotale").ToString)
                    file.WriteLine("</td>")


                    file.WriteLine("</tr>")
                    file.WriteLine("</table>")
                    file.WriteLine("<table class=""testo"">")
                    file.WriteLine("<tr>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Indirizzo Fabbricato</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Località</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Piano</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Interno</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Scala</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("</td>")

                    file.WriteLine("</tr>")

                    file.WriteLine("<tr>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("IndirizzoFabbricato").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("Localita").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("Piano").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("Interno").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine(riga.Item("Scala").ToString)
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("</td>")

                    file.WriteLine("</tr>")

                    file.WriteLine("</table>")

                    file.WriteLine("<br><b>-DATI METRICI FABBRICATO:</b><br>")
                    ' The metric lookup is keyed on this building's Uiu_Id column, which
                    ' SoggettiFabbricatiRicerca selects as its first column.
                    tbl = FabbricatiDatiMetriciRicerca(riga.Item("Uiu_Id"))
                    file.WriteLine("<table class=""testo"">")
                    file.WriteLine("<tr>")
                    file.WriteLine("<td>")
                    file.WriteLine("<b>Ambiente</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Descrizione ambiente</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Superficie ambiente</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Altezza</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("<td>")
                    file.WriteLine("<b>Altezza massima</b>")
                    file.WriteLine("</td>")

                    file.WriteLine("</tr>")
                    ' A separate loop variable is used here so that riga keeps pointing at the
                    ' current building for the next outer iteration.
                    For Each rigaMetrici As DataRow In tbl.Rows
                        file.WriteLine("<tr>")

                        file.WriteLine("<td>")
                        file.WriteLine(rigaMetrici.Item("Ambiente").ToString)
                        file.WriteLine("</td>")

                        file.WriteLine("<td>")
                        file.WriteLine(rigaMetrici.Item("DescrizioneAmbiente").ToString)
                        file.WriteLine("</td>")

                        file.WriteLine("<td>")
                        file.WriteLine(rigaMetrici.Item("SuperficieA").ToString)
                        file.WriteLine("</td>")

                        file.WriteLine("<td>")
                        file.WriteLine(rigaMetrici.Item("Altezza").ToString)
                        file.WriteLine("</td>")

                        file.WriteLine("<td>")
                        file.WriteLine(rigaMetrici.Item("AltezzaMax").ToString)
                        file.WriteLine("</td>")

                        file.WriteLine("</tr>")
                    Next
                    file.WriteLine("</table>")

                    file.WriteLine("<hr align='center' height='1'>")
                Next


                ' The outer cell and table are closed only inside the found branch, matching where
                ' they were opened.
                file.WriteLine("</td></tr>")
                file.WriteLine("</table>")

            End If

            ' These closing tags are written whether or not the subject was found.
            file.WriteLine("</body>")
            file.WriteLine("</html>")
            file.Close()
        End Using
        '--ritorna il percorso del file html

        Return IO.Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location) & "\Temp\riepsogg.html"

    End Function

    ''' <summary>
    ''' Returns one row per import batch, with its type and comune. DISTINCT keeps a batch with
    ''' several DatiOut rows to one row, and it has NULL comune fields when it has no DatiOut row.
    ''' </summary>
    Public Function OttieniRiepilogoFlussi() As DataTable
        Dim tbl As DataTable
        Dim sSQL As String


        tbl = New DataTable

        sSQL = "  SELECT DISTINCT DatiRichiesta.IDImport,DatiTipoImport.DescrizioneTipoImport, DatiRichiesta.DataIniziale, DatiRichiesta.N_File, DatiRichiesta.N_File_Tot, Comuni.comune, Comuni.provincia, Comuni.cap "
        sSQL &= " FROM (((DatiRichiesta "
        sSQL &= "     LEFT JOIN DatiOut ON DatiOut.IDImport = DatiRichiesta.IDImport)"
        ' The comune is reached through DatiOut.Comune, so a batch without DatiOut rows shows NULL
        ' comune, provincia and cap.
        sSQL &= "     LEFT JOIN  Comuni  ON Comuni.codice_catastale = DatiOut.Comune) "
        ' The import type is joined from DatiRichiesta directly, so it is filled even when the
        ' DatiOut join found nothing; the nested parentheses are the form Access SQL needs for
        ' chained joins.
        sSQL &= "     LEFT JOIN  DatiTipoImport  ON DatiRichiesta.fIDTipoImport = DatiTipoImport.IDTipoImport) "
        DB.ExecQry(sSQL, tbl)
        Return tbl
    End Function

    ''' <summary>
    ''' Removes one batch by deleting, table by table, every row whose IDImport equals the argument;
    ''' a table holding no such row is left as it is. Each DELETE is its own DB.ExecQry call, run in
    ''' the order written.
    ''' </summary>
    Public Sub EliminaFlusso(ByVal IDImport As String)

        Dim sSQL As String

        'ELIMINA DATI ATTO
        sSQL = "DELETE FROM DatiAtto WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA DATI METRICI
        sSQL = "DELETE FROM DatiMetrici WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA DATI OUT
        sSQL = "DELETE FROM DatiOut WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA RICHIESTA
        sSQL = "DELETE FROM DatiRichiesta WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA ESITI AGENZIA
        sSQL = "DELETE FROM EsitiAgenzia WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA ESITI COMUNE
        sSQL = "DELETE FROM EsitiComune WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA DATI IDENTIFICATIVI
        sSQL = "DELETE FROM Identificativo WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA INFO INDIRIZZO
        sSQL = "DELETE FROM Indirizzo WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA INFO PERSONE FISICHE
        sSQL = "DELETE FROM Pf WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA INFO PERSONE NON FISICHE
        sSQL = "DELETE FROM Pnf WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA INFO QUADRATURA
        sSQL = "DELETE FROM Quadratura WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA INFO REPERTORIO
        sSQL = "DELETE FROM Repertorio WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA INFO RIEPILOGO
        sSQL = "DELETE FROM Riepilogo WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA INFO SOGGETTO UIU
        sSQL = "DELETE FROM Soggetti WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA INFO UBICAZIONE
        sSQL = "DELETE FROM Ubicazione WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA INFO UIU
        sSQL = "DELETE FROM Uiu WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA INFO NUOVI
        sSQL = "DELETE FROM DatiNuovi WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        'ELIMINA INFO PROVVEDIMENTO
        sSQL = "DELETE FROM Provvedimento WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

        ' CodiceStradaNazionale is also keyed by IDImport, so it is cleared with the rest of the
        ' batch.
        sSQL = "DELETE FROM CodiceStradaNazionale WHERE IDImport=" & DB.fNum(IDImport)
        DB.ExecQry(sSQL)

    End Sub

    ''' <summary>
    ''' Ritorna le info del soggetto cercato cercando nelle varie tabelle per ogni singolo flusso
    ''' </summary>
    Public Function SoggettoDettaglio(ByVal codFisc As String, ByVal denom As String, ByVal nom As String, ByVal sesso As String, ByVal datNas As String, ByVal comNascSed As String) As DataRow
        Dim rigaSog As DataRow
        Dim sSQL As String
        Dim tbl As DataTable = Nothing

        ' The first half of the UNION searches Pf; the literal '0' and the text 'Persona Fisica'
        ' mark which half a row came from. Comuni is RIGHT JOINed, so a person whose Comune code
        ' has no Comuni row still matches, with empty comune fields.
        sSQL = " SELECT DISTINCT '0' AS FlagGiuridica,'Persona Fisica' AS TipoPersona,Pf.CF, Pf.Cognome AS Denominazione, Pf.Nome,Pf.Sesso AS CodiceSesso ,IIf(Pf.Sesso=1,'M','F') AS Sesso, " & DB.FormatDateDDMMYYYY("Pf.DataNascita") & " AS DataNascita,Pf.Comune AS CodiceComune, Comuni.comune, Comuni.provincia FROM  Comuni  RIGHT JOIN (Soggetti  INNER JOIN Pf ON Soggetti.Soggetti_Id = Pf.Soggetti_Id) ON Comuni.codice_catastale = Pf.Comune  WHERE 1=1 "
        sSQL &= " AND Pf.CF=" & DB.fStr(codFisc)
        sSQL &= " AND Pf.Cognome = " & DB.fStr(denom)
        sSQL &= " AND Pf.Nome = " & DB.fStr(nom)
        ' Slashes are stripped before comparing, so a date passed as 01/02/1980 is matched against
        ' 01021980.
        sSQL &= " AND Pf.DataNascita = " & DB.fStr(datNas.Replace("/", ""))
        sSQL &= " AND Pf.Comune= " & DB.fStr(comNascSed)
        ' The Pf half always compares Sesso, together with all five other fields; the Sesso column
        ' shows 'M' for the value 1 and 'F' for any other value.
        sSQL &= " AND Pf.Sesso=" & DB.fNum(sesso)
        ' The second half searches Pnf and fills the columns that only persons have with empty
        ' strings; Comuni is INNER JOINed, so an entity whose Sede has no Comuni row is never
        ' found here.
        sSQL &= " UNION " & " SELECT DISTINCT '1' AS FlagGiuridica,'Persona Giuridica' AS TipoPersona,Pnf.CF,Pnf.Denominazione, '' AS Nome,'' AS CodiceSesso, '' AS Sesso, '' AS DataNascita,Pnf.Sede AS CodiceComune, Comuni.comune, Comuni.provincia " & " FROM (Soggetti INNER JOIN Pnf ON Soggetti.Soggetti_Id = Pnf.Soggetti_Id) INNER JOIN Comuni ON Pnf.Sede = Comuni.codice_catastale " & " WHERE 1=1 "
        sSQL &= " AND Pnf.CF=" & DB.fStr(codFisc)
        sSQL &= " AND Pnf.Denominazione = " & DB.fStr(denom)
        ' A non-empty name, birth date or sex can only describe a person, so each one adds the
        ' always-false 1=2 and empties the Pnf half.
        If nom.Trim <> "" Then sSQL &= " AND 1=2 "
        If datNas.Trim <> "" Then sSQL &= " AND 1=2 "
        If sesso.Trim <> "" Then sSQL &= " AND 1=2 "
        ' For entities the Sede is compared only when a code is given; an empty comNascSed leaves
        ' it unfiltered.
        If comNascSed.Trim <> "" Then sSQL &= " AND Pnf.Sede= " & DB.fStr(comNascSed)
        ' tbl starts as Nothing and is read right after this call, so the method depends on
        ' DB.ExecQry leaving it set. Every string argument must also be non-Nothing, since Trim is
        ' called on several of them.
        DB.ExecQry(sSQL, tbl)
        ' Only the first row is returned; the query has no ORDER BY, so when several rows match,
        ' which one comes first is not fixed by the SQL.
        If tbl.Rows.Count > 0 Then
            rigaSog = tbl.Rows.Item(0)
        Else
            rigaSog = Nothing
        End If
        Return rigaSog
    End Function

    ''' <summary>
    ''' Loose search for subjects: each non-empty argument adds one filter to both halves of a
    ''' Pf/Pnf UNION, and an argument that is empty after Trim adds nothing. The result is ordered
    ''' by CF.
    ''' </summary>
    Public Function SoggettiRicerca(ByVal codFisc As String, ByVal denom As String, ByVal nom As String,
                                   ByVal datNas As String, ByVal comNascSed As String, ByVal tipoPers As String,
                                   ByVal filtroSoggettiFlusso As String,
                                   ByVal filtroBancaDati As String) As DataTable
        Dim sSQL As String
        Dim tbl As New DataTable

        Dim filtroAnagTipoPers As String
        ' The combo-box label is mapped to the same '0'/'1' flag that the query returns; any other
        ' text, empty included, gives "" and keeps both halves.
        Select Case tipoPers
            Case Is = "Persone fisiche"
                filtroAnagTipoPers = "0"
            Case Is = "Persone giuridiche"
                filtroAnagTipoPers = "1"
            Case Else
                filtroAnagTipoPers = ""
        End Select


        ' Comuni, DatiRichiesta and DatiTipoImport are LEFT JOINed, so a subject without a comune
        ' or a batch record is still listed, with NULL in those columns.
        sSQL = " SELECT DISTINCT '0' AS FlagGiuridica,DatiTipoImport.DescrizioneShortTipoImport,'Persona Fisica' AS TipoPersona,Pf.CF, Pf.Cognome AS Denominazione, Pf.Nome,Pf.Sesso AS CodiceSesso ,IIf(Pf.Sesso=1,'M','F') AS Sesso, " & DB.FormatDateDDMMYYYY("Pf.DataNascita") & " AS DataNascita,Pf.Comune AS CodiceComune, Comuni.comune, Comuni.provincia " &
        "FROM (((Pf  " &
        "INNER JOIN Soggetti ON Soggetti.Soggetti_Id = Pf.Soggetti_Id)  " &
        "LEFT JOIN Comuni   ON Comuni.codice_catastale = Pf.Comune)  " &
        "LEFT JOIN DatiRichiesta ON DatiRichiesta.IDImport=Pf.IDImport)  " &
        " LEFT JOIN DatiTipoImport ON DatiRichiesta.fIDTipoImport=DatiTipoImport.IDTipoImport  " &
        " WHERE 1=1 "
        ' Because this condition is on a LEFT JOINed table, setting filtroBancaDati also drops
        ' subjects whose batch has no DatiRichiesta row.
        If filtroBancaDati.Trim <> "" Then sSQL &= " AND DatiRichiesta.fIDTipoImport=" & DB.fNum(filtroBancaDati)
        If codFisc.Trim <> "" Then sSQL &= " AND Pf.CF=" & DB.fStr(codFisc)
        ' Surname and name are matched as substrings: denom "ANT" becomes LIKE '%ANT%' and matches
        ' any Cognome containing ANT.
        If denom.Trim <> "" Then sSQL &= " AND Pf.Cognome LIKE " & DB.fStr("%" & denom & "%")
        If nom.Trim <> "" Then sSQL &= " AND Pf.Nome LIKE " & DB.fStr("%" & nom & "%")
        If datNas.Trim <> "" Then sSQL &= " AND Pf.DataNascita = " & DB.fStr(datNas.Replace("/", ""))
        ' Here the comune is matched by its name through Comuni, not by the code, so a partial
        ' name such as a few letters is enough.
        If comNascSed.Trim <> "" Then sSQL &= " AND Comuni.comune LIKE " & DB.fStr("%" & comNascSed & "%")
        If filtroSoggettiFlusso.Trim <> "" Then sSQL &= " AND Soggetti.IDImport=" & DB.fNum(filtroSoggettiFlusso)
        ' Flag "1" (legal persons only) adds 1=2 to the Pf half, leaving just the Pnf rows.
        If filtroAnagTipoPers.Trim = "1" Then sSQL &= " AND 1=2 "
        ' The Pnf half has the same column list, so UNION lines them up by position and also
        ' removes rows repeated across both halves.
        sSQL &= " UNION " &
            " SELECT DISTINCT '1' AS FlagGiuridica,DatiTipoImport.DescrizioneShortTipoImport,'Persona Giuridica' AS TipoPersona,Pnf.CF,Pnf.Denominazione, '' AS Nome,'' AS CodiceSesso, '' AS Sesso, '' AS DataNascita,Pnf.Sede AS CodiceComune, Comuni.comune, Comuni.provincia " &
            " FROM (((Pnf " &
            " INNER JOIN Soggetti  ON Soggetti.Soggetti_Id = Pnf.Soggetti_Id) " &
            " LEFT JOIN Comuni ON Pnf.Sede = Comuni.codice_catastale) " &
            " LEFT JOIN DatiRichiesta ON DatiRichiesta.IDImport=Pnf.IDImport)  " &
            " LEFT JOIN DatiTipoImport ON DatiRichiesta.fIDTipoImport=DatiTipoImport.IDTipoImport  " &
            " WHERE 1=1 "
        If filtroBancaDati.Trim <> "" Then sSQL &= " AND DatiRichiesta.fIDTipoImport=" & DB.fNum(filtroBancaDati)
        If codFisc.Trim <> "" Then sSQL &= " AND Pnf.CF=" & DB.fStr(codFisc)
        If denom.Trim <> "" Then sSQL &= " AND Pnf.Denominazione LIKE " & DB.fStr("%" & denom & "%")
        ' A name or a birth date can only match a person, so either one empties the Pnf half.
        If nom.Trim <> "" Then sSQL &= " AND 1=2 "
        If datNas.Trim <> "" Then sSQL &= " AND 1=2 "
        If comNascSed.Trim <> "" Then sSQL &= " AND Comuni.comune LIKE " & DB.fStr("%" & comNascSed & "%")
        If filtroSoggettiFlusso.Trim <> "" Then sSQL &= " AND Soggetti.IDImport=" & DB.fNum(filtroSoggettiFlusso)
        ' Flag "0" (natural persons only) empties the Pnf half in the same way.
        If filtroAnagTipoPers.Trim = "0" Then sSQL &= " AND 1=2 "
        ' Column 4 is CF in both halves, so ORDER BY 4 sorts the union by tax code.
        sSQL &= " ORDER BY 4"

        DB.ExecQry(sSQL, tbl)

        Return tbl
    End Function

    ''' <summary>
    ''' Returns the distinct Uiu_Id values linked through Soggetti to one subject, identified by
    ''' every passed field; flagGiuridica decides whether Pnf or Pf is searched. For Pnf the Sede is
    ''' always compared, even when com is empty.
    ''' </summary>
    Function SoggettiOttieniUiuId(ByVal flagGiuridica As Boolean, ByVal cf As String, ByVal denominazione As String, ByVal nome As String, ByVal sesso As String, ByVal datanasc As String, ByVal com As String) As DataTable
        Dim tbl As DataTable = Nothing
        Dim sSQL As String
        If flagGiuridica = True Then
            sSQL = " SELECT DISTINCT Soggetti.Uiu_Id " &
" FROM Soggetti " &
" INNER JOIN Pnf ON Soggetti.Soggetti_Id=Pnf.Soggetti_Id" &
" WHERE Pnf.CF=" & DB.fStr(cf) & " AND Pnf.Denominazione=" & DB.fStr(denominazione) & " AND Pnf.Sede=" & DB.fStr(com)
        Else
            ' VB's IIf evaluates both branches, so DB.fNum(sesso) is called even when sesso is
            ' empty; an empty sesso produces "Pf.Sesso IS NULL", otherwise an equality. Slashes
            ' are stripped from the date as in SoggettoDettaglio.
            sSQL = "SELECT DISTINCT Soggetti.Uiu_Id " &
            " FROM Soggetti " &
            " INNER JOIN Pf ON Soggetti.Soggetti_Id=Pf.Soggetti_Id" &
            " WHERE Pf.CF=" & DB.fStr(cf) & " AND Pf.Cognome=" & DB.fStr(denominazione) & " AND Pf.Nome=" & DB.fStr(nome) & " AND Pf.Sesso" & IIf(sesso = "", " IS NULL ", "=" & DB.fNum(sesso)) & " AND Pf.DataNascita=" & DB.fStr(datanasc.Replace("/", "")) & " AND Pf.Comune=" & DB.fStr(com)
        End If
        DB.ExecQry(sSQL, tbl)
        Return tbl
    End Function
    ''' <summary>
    ''' Two steps: first the subject's Uiu_Id list, then one detail row per building in that list,
    ''' carrying per-ambiente surface totals and address data. The returned table uses the same
    ''' column names the subject preview reads.
    ''' </summary>
    Function SoggettiFabbricatiRicerca(ByVal flagGiuridica As Boolean, ByVal cf As String, ByVal denominazione As String, ByVal nome As String, ByVal sesso As String, ByVal datanasc As String, ByVal com As String) As DataTable
        Dim tblUiu_Id As DataTable
        Dim sSQL As String

        tblUiu_Id = SoggettiOttieniUiuId(flagGiuridica, cf, denominazione, nome, sesso, datanasc, com)
        ' IIf(IsNumeric(x),CLng(x),x) turns numeric codes into numbers, so a Foglio stored as
        ' "0012" comes back as 12 and sorts like 12, while a non-numeric code such as "A1" is kept
        ' as text. A Denominatore of 0 is shown as ''. Each Tot column is a correlated SUM over
        ' DatiMetrici for one ambiente letter, and TotAmb adds A, B, C and H; a building without
        ' matching metric rows gets NULL, not 0. With Access's & operator a missing address part
        ' counts as empty text, so IndirizzoFabbricato still yields a string.
        sSQL = " SELECT DISTINCT Uiu.Uiu_Id, Uiu.Categoria, TipCategorieFabbricati.Descrizione AS DescrizioneCategoria, " &
        "IIf(IsNumeric(Identificativo.SezUrb),CLng(Identificativo.SezUrb),Identificativo.SezUrb) AS SezUrb, " &
        "IIf(IsNumeric(Identificativo.Foglio),CLng(Identificativo.Foglio),Identificativo.Foglio) AS Foglio, " &
        "IIf(IsNumeric(Identificativo.Numero),CLng(Identificativo.Numero),Identificativo.Numero) AS Numero, " &
        "IIf(Identificativo.Denominatore=0,'',IIf(IsNumeric(Identificativo.Denominatore),CLng(Identificativo.Denominatore),Identificativo.Denominatore)) AS Denominatore, " &
        "IIf(IsNumeric(Identificativo.Sub),CLng(Identificativo.Sub),Identificativo.Sub) AS Sub," &
        "Uiu.Superficie,DatiNuovi.SuperficieTotale," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND (Ambiente='A' OR Ambiente='B' OR Ambiente='C' OR Ambiente='H')) AS TotAmb," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='A') AS TotA," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='B') AS TotB," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='C') AS TotC," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='D') AS TotD," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='E') AS TotE," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='F') AS TotF," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='H') AS TotH," &
        "Identificativo.IncrociaDocfa,Identificativo.IncrociaPlanimetria ," &
        " Indirizzo.Toponimo & ' ' & Indirizzo.Denom & ' ' & Indirizzo.Civico AS IndirizzoFabbricato,Indirizzo.Localita," &
        " Ubicazione.Piano, Ubicazione.Interno, Ubicazione.Scala " &
        " FROM ((((Uiu " &
        " LEFT JOIN Identificativo ON Uiu.Uiu_Id = Identificativo.Uiu_Id) " &
        " LEFT JOIN Indirizzo ON Identificativo.Uiu_Id = Indirizzo.Uiu_Id) " &
        " LEFT JOIN TipCategorieFabbricati ON Uiu.Categoria = TipCategorieFabbricati.ID) " &
        " LEFT JOIN Ubicazione ON Uiu.Uiu_Id = Ubicazione.Uiu_Id) " &
        " LEFT JOIN DatiNuovi ON Uiu.Uiu_Id = DatiNuovi.Uiu_Id " &
        " WHERE Uiu.Uiu_Id IN " & DB.JoinResults(tblUiu_Id, True)
        ' The same variable that held the Uiu_Id list is passed again to receive the detail rows
        ' and is what the method returns.
        DB.ExecQry(sSQL, tblUiu_Id)

        Return tblUiu_Id
    End Function

    ''' <summary>
    ''' Returns the first building row for the Uiu_Id, or Nothing. Unlike the search queries, the
    ''' identifier fields here are returned as stored, without the numeric conversion.
    ''' </summary>
    Public Function FabbricatoOttieniInfo(ByVal Uiu As String) As DataRow
        Dim sSQL As String
        Dim tbl As New DataTable
        sSQL = " SELECT DISTINCT Uiu.Uiu_Id, Uiu.Categoria, TipCategorieFabbricati.Descrizione AS DescrizioneCategoria, Identificativo.SezUrb, Identificativo.Foglio, Identificativo.Numero, Identificativo.Sub, Uiu.Superficie,DatiNuovi.SuperficieTotale, Indirizzo.Toponimo & ' ' & Indirizzo.Denom & ' ' & Indirizzo.Civico AS IndirizzoFabbricato,Indirizzo.Localita, Ubicazione.Piano, Ubicazione.Interno, Ubicazione.Scala  FROM ((((Uiu  LEFT JOIN Identificativo ON Uiu.Uiu_Id = Identificativo.Uiu_Id)  LEFT JOIN Indirizzo ON Identificativo.Uiu_Id = Indirizzo.Uiu_Id)  LEFT JOIN TipCategorieFabbricati ON Uiu.Categoria = TipCategorieFabbricati.ID)  LEFT JOIN Ubicazione ON Uiu.Uiu_Id = Ubicazione.Uiu_Id)  LEFT JOIN DatiNuovi ON Uiu.Uiu_Id = DatiNuovi.Uiu_Id " &
          " WHERE Uiu.Uiu_Id= " & DB.fStr(Uiu)
        DB.ExecQry(sSQL, tbl)
        If tbl.Rows.Count > 0 Then
            Return tbl.Rows.Item(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Builds one building search from many optional filters: each string filter is skipped when
    ''' empty after Trim, the Boolean flags add IS NULL checks, and the two incrocia codes choose
    ''' between match, non-match or no filter. The result is sorted by identifier and then by
    ''' IDImport descending, which RimuoviFabbricatiDoppioni depends on when rimuoviDoppioni is
    ''' True.
    ''' </summary>
    Public Function FabbricatoRicerca(ByVal sezione As String,
            ByVal foglio As String, ByVal numero As String, ByVal denomin As String,
            ByVal subalterno As String,
            ByVal indirizzo As String,
            ByVal supDa As String, ByVal supa As String,
            ByVal cat As String,
            ByVal raggruppamento As String,
            ByVal filtroFlusso As String,
            ByVal rimuoviDoppioni As Boolean,
            ByVal supCatastaleVuota As Boolean,
            ByVal incrociaDOCFA As Integer,
            ByVal incrociaPlanimetria As Integer,
            ByVal supTARESDa As String, ByVal supTARESa As String,
            ByVal supTARESVuota As Boolean, ByVal filtroBancaDati As String,
            ByVal filtroDiffMagg80Perc As String
            ) As DataTable

        Dim sSQL As String
        Dim tbl As New DataTable

        Dim campoCatastale As String
        Dim sommaAmbienti As String
        Dim formulaSupMagg80Perc As String
        Dim campoSupMagg80Perc As String
        Dim campoVal80Perc As String

        ' The same catastral-surface expression is used both in the percentage formula and as a
        ' plain selected column, so a change here affects both.
        campoCatastale = "Uiu.Superficie"
        ' Sums the surfaces of ambienti A, B, C and H for the current Uiu; it is the same
        ' expression selected as TotAmb.
        sommaAmbienti = "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND (Ambiente='A' OR Ambiente='B' OR Ambiente='C' OR Ambiente='H'))"
        ' Catastral surface as a percentage of the ambient total, with the total passed through
        ' DB.ValueIfValue with "0" and "0.1" before the division. For example, Superficie 90 over
        ' a total of 100 gives 90/100*100 = 90, above 80, so SupMagg80 is 'S'; Superficie 70 gives
        ' 70 and 'N'. When either the surface or the formula is NULL the column is ''.
        formulaSupMagg80Perc = "(" & campoCatastale & "/" & DB.ValueIfValue(sommaAmbienti, "0", "0.1") & "*100)"

        'CAMPO COI DATI DELL'IMMOBILE CON SUPERFICIE CATASTALE SUPERIORE AL CORRISPONDENTE AMBIENTE CON SUPERFICIE
        'NON NULLA DI ALMENO 80%
        campoSupMagg80Perc = DB.IIf(
            campoCatastale & " IS NOT NULL AND " & formulaSupMagg80Perc & " IS NOT NULL",
            DB.IIf(
                formulaSupMagg80Perc & ">80",
                "'S'", "'N'"),
            "''")

        ' Eighty percent of the ambient total, with the total first passed through DB.ValueIfNull;
        ' a total of 125 gives 125/100*80 = 100 before DB.fCnLng.
        campoVal80Perc = DB.fCnLng("(" & DB.ValueIfNull(sommaAmbienti, "0", False) & "/100 * 80)")

        'COMANDO DI RICERCA DEGLI UIU CHE SODDISFANO I PARAMETRI
        '**CAMPO campoSupMagg80Perc VA IN ALTERNATIVA A QUELLO CON LO STESSO NOME
        '**IL CAMPO COI DATI CON SUPERFICIE CATASTALE SUPERIORE AL CORRISPONDENTE AMBIENTE CON SUPERFICIE
        'NON NULLA DI ALMENO 80% - STRINGA SQL CREATA IN precedenza
        sSQL = " SELECT DISTINCT Uiu.Uiu_Id,DatiTipoImport.DescrizioneShortTipoImport, Uiu.Categoria, TipCategorieFabbricati.Descrizione AS DescrizioneCategoria, " &
        "IIf(IsNumeric(Identificativo.SezUrb),CLng(Identificativo.SezUrb),Identificativo.SezUrb) AS SezUrb, " &
        "IIf(IsNumeric(Identificativo.Foglio),CLng(Identificativo.Foglio),Identificativo.Foglio) AS Foglio, " &
        "IIf(IsNumeric(Identificativo.Numero),CLng(Identificativo.Numero),Identificativo.Numero) AS Numero, " &
        "IIf(Identificativo.Denominatore=0,'',IIf(IsNumeric(Identificativo.Denominatore),CLng(Identificativo.Denominatore),Identificativo.Denominatore)) AS Denominatore, " &
        "IIf(IsNumeric(Identificativo.Sub),CLng(Identificativo.Sub),Identificativo.Sub) AS Sub, " &
        "Identificativo.IDImport ," & campoSupMagg80Perc & " AS SupMagg80 ," & campoVal80Perc & " AS Val80Perc ," & campoCatastale & ",DatiNuovi.SuperficieTotale," & sommaAmbienti & " AS TotAmb," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='A') AS TotA," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='B') AS TotB," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='C') AS TotC," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='D') AS TotD," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='E') AS TotE," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='F') AS TotF," &
        "(SELECT SUM(SuperficieA) FROM DatiMetrici WHERE DatiMetrici.Uiu_id=Uiu.Uiu_Id AND Ambiente='H') AS TotH," &
        "Identificativo.IncrociaDocfa,Identificativo.IncrociaPlanimetria ," &
        "Indirizzo.Toponimo & ' ' & Indirizzo.Denom & ' ' & Indirizzo.Civico AS IndirizzoFabbricato, Ubicazione.Piano, Ubicazione.Interno, Ubicazione.Scala,Indirizzo.Localita " &
        "FROM ((((((Uiu  " &
        "LEFT JOIN Identificativo ON Uiu.Uiu_Id = Identificativo.Uiu_Id)  " &
        "LEFT JOIN Indirizzo ON Identificativo.Uiu_Id = Indirizzo.Uiu_Id)  " &
        "LEFT JOIN TipCategorieFabbricati ON Uiu.Categoria = TipCategorieFabbricati.ID)  " &
        "LEFT JOIN Ubicazione ON Uiu.Uiu_Id = Ubicazione.Uiu_Id)  " &
        "LEFT JOIN DatiNuovi ON Uiu.Uiu_Id = DatiNuovi.Uiu_Id)  " &
        "LEFT JOIN DatiRichiesta ON DatiRichiesta.IDImport=Uiu.IDImport)  " &
        " LEFT JOIN DatiTipoImport ON DatiRichiesta.fIDTipoImport=DatiTipoImport.IDTipoImport  " &
        " WHERE 1=1 "

        ' Each identifier filter compares the same converted expression used in the SELECT, so a
        ' sezione typed as "12" targets the value shown as 12 even when it is stored as "0012".
        If sezione.Trim <> "" Then sSQL &= " AND IIf(IsNumeric(Identificativo.SezUrb),CLng(Identificativo.SezUrb),Identificativo.SezUrb)=" & DB.fStr(sezione)
        If foglio.Trim <> "" Then sSQL &= " AND IIf(IsNumeric(Identificativo.Foglio),CLng(Identificativo.Foglio),Identificativo.Foglio)=" & DB.fStr(foglio)
        If numero.Trim <> "" Then sSQL &= " AND IIf(IsNumeric(Identificativo.Numero),CLng(Identificativo.Numero),Identificativo.Numero)=" & DB.fStr(numero)
        If denomin.Trim <> "" Then sSQL &= " AND IIf(IsNumeric(Identificativo.Denominatore),CLng(Identificativo.Denominatore),Identificativo.Denominatore)=" & DB.fStr(denomin)
        If subalterno.Trim <> "" Then sSQL &= " AND IIf(IsNumeric(Identificativo.Sub),CLng(Identificativo.Sub),Identificativo.Sub)=" & DB.fStr(subalterno)

        If indirizzo.Trim <> "" Then sSQL &= " AND Indirizzo.Toponimo & ' ' & Indirizzo.Denom  & ' ' & Indirizzo.Civico LIKE " & DB.fStr("%" & indirizzo & "%")

        If indirizzo.Trim <> "" Then sSQL &= " AND Indirizzo.Toponimo & ' ' & Indirizzo.Denom  & ' ' & Indirizzo.Civico LIKE " & DB.fStr("%" & indirizzo & "%")

        ' Both ends of a surface range are inclusive and can be set independently; supDa 50 with
        ' supa 80 keeps 50 through 80.
        If supDa.Trim <> "" Then sSQL &= " AND Uiu.Superficie >=" & DB.fNum(supDa)
        If supa.Trim <> "" Then sSQL &= " AND Uiu.Superficie <= " & DB.fNum(supa)
        If supTARESDa.Trim <> "" Then sSQL &= " AND DatiNuovi.SuperficieTotale >=" & DB.fNum(supTARESDa)
        If supTARESa.Trim <> "" Then sSQL &= " AND DatiNuovi.SuperficieTotale <= " & DB.fNum(supTARESa)
        ' The category is matched as a substring, so part of a category code is enough to match.
        If cat <> "" Then sSQL &= " AND Uiu.Categoria LIKE " & DB.fStr("%" & cat & "%")
        ' filtroFlusso limits rows to one batch through Uiu.IDImport, while filtroBancaDati below
        ' limits by the batch type recorded in DatiRichiesta.
        If filtroFlusso.Trim <> "" Then sSQL &= " AND Uiu.IDImport=" & DB.fNum(filtroFlusso)
        ' These two flags look for buildings whose catastral or TARES surface is missing
        ' altogether.
        If supCatastaleVuota = True Then sSQL &= " AND  Uiu.Superficie IS NULL  "
        If supTARESVuota = True Then sSQL &= " AND  DatiNuovi.SuperficieTotale IS NULL  "
        If filtroBancaDati.Trim <> "" Then sSQL &= " AND DatiRichiesta.fIDTipoImport=" & DB.fNum(filtroBancaDati)

        ' 1 keeps only rows marked 'S', 2 keeps rows with any non-NULL value other than 'S' (a
        ' NULL fails <>'S' in SQL), and any other value adds no condition.
        Select Case incrociaDOCFA
            Case Is = 1
                sSQL &= " AND Identificativo.IncrociaDocfa='S'"
            Case Is = 2
                sSQL &= " AND Identificativo.IncrociaDocfa<>'S'"
        End Select

        Select Case incrociaPlanimetria
            Case Is = 1
                sSQL &= " AND Identificativo.IncrociaPlanimetria='S'"
            Case Is = 2
                sSQL &= " AND Identificativo.IncrociaPlanimetria<>'S'"
        End Select

        If raggruppamento <> "" Then
            ' tbl first receives the IDCategoria values of the chosen group; DB.JoinResults turns
            ' them into the IN list, and only afterwards is the main query run into tbl.
            DB.ExecQry(" SELECT IDCategoria FROM RaggruppamentiCategorie WHERE IDRaggruppamento=" & DB.fNum(raggruppamento), tbl)
            sSQL &= " AND Uiu.Categoria IN " & DB.JoinResults(tbl, True)
        End If

        'AGGIUNGE FILTRO PER IDENTIFICARE LE DIFF CON SUPERFICIE >80%
        If Not String.IsNullOrWhiteSpace(filtroDiffMagg80Perc) Then
            ' The whole expression is repeated because a WHERE clause cannot refer to the
            ' SupMagg80 alias from the SELECT list; the filter value is compared with the 'S', 'N'
            ' or '' it produces.
            sSQL &= " AND (" & campoSupMagg80Perc & "=" & DB.fStr(filtroDiffMagg80Perc) & ")" '<--- USARE CAMPO SENZA ALIAS (vedi query sopra)
        End If

        ' The ORDER BY repeats the converted identifier expressions so that equal parcels end up
        ' next to each other, whatever zero-padding they were stored with.
        sSQL &= " ORDER BY IIf(IsNumeric(Identificativo.SezUrb), CLng(Identificativo.SezUrb),Identificativo.SezUrb),"
        sSQL &= "          IIf(IsNumeric(Identificativo.Foglio),CLng(Identificativo.Foglio),Identificativo.Foglio),"
        sSQL &= "          IIf(IsNumeric(Identificativo.Numero),CLng(Identificativo.Numero),Identificativo.Numero), "
        sSQL &= "          IIf(Identificativo.Denominatore=0,'',IIf(IsNumeric(Identificativo.Denominatore),CLng(Identificativo.Denominatore),Identificativo.Denominatore)), "
        sSQL &= "          IIf(IsNumeric(Identificativo.Sub),CLng(Identificativo.Sub),Identificativo.Sub), "
        ' Within one identifier the row with the highest IDImport comes first, and that first row
        ' is the one RimuoviFabbricatiDoppioni keeps.
        sSQL &= "          Identificativo.IDImport DESC "


        DB.ExecQry(sSQL, tbl)

        ' Duplicates are removed in memory after the query, so the rows still depend on the ORDER
        ' BY above.
        If rimuoviDoppioni = True Then
            RimuoviFabbricatiDoppioni(tbl)
        End If


        Return tbl
    End Function
    ''' <summary>
    ''' Works on the passed table itself, removing every row whose SezUrb, Foglio, Numero,
    ''' Denominatore and Sub all equal those of the row just before it that was kept. Only
    ''' neighbouring rows are compared, so the table must already be sorted by those five fields, as
    ''' FabbricatoRicerca does.
    ''' </summary>
    Public Sub RimuoviFabbricatiDoppioni(ByRef tbl As DataTable)
        Dim sezione As String = ""
        Dim foglio As String = ""
        Dim numero As String = ""
        Dim denomin As String = ""
        Dim sub_ As String = ""
        Dim i As Integer
        ' The upper bound of a For loop is evaluated only once, so it keeps the original row count
        ' even as rows are removed.
        For i = 0 To tbl.Rows.Count - 1
            ' This guard stops the loop once removals have made i reach the current row count.
            If i >= tbl.Rows.Count Then Exit For
            ' Comparison is done on ToString values, so 12 and "12" are equal and a DBNull
            ' compares as an empty string. For example, with keys K1, K1, K2: i=0 stores K1; i=1
            ' matches, the row is removed and i steps back to 0; Next makes i=1, which is now K2
            ' and is stored; at i=2 the guard exits, leaving 2 rows.
            If tbl.Rows.Item(i).Item("SezUrb").ToString <> sezione Or _
                tbl.Rows.Item(i).Item("Foglio").ToString <> foglio Or _
                tbl.Rows.Item(i).Item("Numero").ToString <> numero Or _
                tbl.Rows.Item(i).Item("Denominatore").ToString <> denomin Or _
                tbl.Rows.Item(i).Item("Sub").ToString <> sub_ Then
                'la particella uguale non è presente nella tabella, quindi la memorizzo
                sezione = tbl.Rows.Item(i).Item("SezUrb").ToString
                foglio = tbl.Rows.Item(i).Item("Foglio").ToString
                numero = tbl.Rows.Item(i).Item("Numero").ToString
                denomin = tbl.Rows.Item(i).Item("Denominatore").ToString
                sub_ = tbl.Rows.Item(i).Item("Sub").ToString
            Else
                'dati analoghi all'immobile già precedentemente ricercato trovati, quindi elimino la riga
                tbl.Rows.RemoveAt(i)
                'mi riporto indietro perchè le righe si spostano con l'eliminazione
                i = i - 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Category list for selection controls, sorted by ID.
    ''' </summary>
    Public Function OttieniCategorie() As DataTable
        Dim tbl As DataTable
        Dim sSQL As String

        tbl = New DataTable

        ' The display text joins code and description, so an ID of X with Descrizione Y gives "X -
        ' Y".
        sSQL = "SELECT ID,ID & ' - ' & Descrizione AS DescrizioneCategoria FROM TipCategorieFabbricati ORDER BY ID "
        DB.ExecQry(sSQL, tbl)

        Return tbl
    End Function

    Public Function OttieniRaggruppamenti() As DataTable
        Dim tbl As DataTable
        Dim sSQL As String

        tbl = New DataTable

        ' The group described as 'Opifici' is left out of the list, and the rest are sorted by
        ' IDRaggruppamento.
        sSQL = "SELECT IDRaggruppamento,DescrizioneRaggruppamento FROM Raggruppamenti WHERE DescrizioneRaggruppamento<>'Opifici' ORDER BY IDRaggruppamento "
        DB.ExecQry(sSQL, tbl)

        Return tbl
    End Function

    Public Function FabbricatiDatiMetriciRicerca(ByVal Uiu As String) As DataTable
        Dim sSQL As String
        Dim tbl As New DataTable
        ' TipAmbienti is LEFT JOINed, so a metric row whose ambiente code has no description still
        ' appears, with DescrizioneAmbiente empty; these are the column names both print methods
        ' read.
        sSQL = "SELECT IDImport,Ambiente,DescrizioneAmbiente,SuperficieA,Altezza,AltezzaMax,Uiu_id " &
        " FROM DatiMetrici " &
        " LEFT JOIN TipAmbienti ON DatiMetrici.Ambiente = TipAmbienti.CodiceAmbiente " &
        " WHERE Uiu_Id=" & DB.fStr(Uiu)
        DB.ExecQry(sSQL, tbl)
        Return tbl
    End Function

    Public Function FabbricatiSoggettiRicerca(ByVal Uiu As String) As DataTable
        Dim sSQL As String
        Dim tbl As New DataTable

        ' Pf and Pnf subjects of one Uiu are joined by UNION, so their column lists must stay the
        ' same length and order. Pf rows keep an unmatched Comune through the RIGHT JOIN, while
        ' Pnf rows need a matching Sede in Comuni. Column 4 is Denominazione, so ORDER BY 4 sorts
        ' by surname or company name.
        sSQL = " SELECT Pf.Soggetti_Id, Pf.Pf_Id AS IDPers,Pf.CF, Pf.Cognome AS Denominazione," &
        " Pf.Nome, IIf(Pf.Sesso=1,'M','F') AS Sesso, " & DB.FormatDateDDMMYYYY("Pf.DataNascita") & " AS DataNascita," &
        " Comuni.comune, Comuni.provincia" &
        " FROM  Comuni  RIGHT JOIN (Soggetti  INNER JOIN Pf ON Soggetti.Soggetti_Id = Pf.Soggetti_Id) ON Comuni.codice_catastale = Pf.Comune " &
          " WHERE Soggetti.Uiu_Id=" & DB.fStr(Uiu) &
        " UNION " &
        " SELECT Pnf.Soggetti_Id, Pnf.Pnf_Id  AS IDPers, Pnf.CF, Pnf.Denominazione, '' AS Nome, '' AS Sesso, '' AS DataNascita," &
        " Comuni.comune, Comuni.provincia " &
        " FROM (Soggetti INNER JOIN Pnf ON Soggetti.Soggetti_Id = Pnf.Soggetti_Id)" &
        " INNER JOIN Comuni ON Pnf.Sede = Comuni.codice_catastale " &
        " WHERE Soggetti.Uiu_Id=" & DB.fStr(Uiu) &
        " ORDER BY 4"

        ' The same tbl that is passed here is returned unchanged to the caller.
        DB.ExecQry(sSQL, tbl)

        Return tbl
    End Function

End Class
