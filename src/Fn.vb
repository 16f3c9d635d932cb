Public Class Fn


    Public Shared Function ExePath() As String
        Return IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location)
    End Function

    'funzione che controlla se una stringa può essere convertita in un long
    Public Shared Function IsLong(num As String) As Boolean
        Try
            ' Any parse failure, including null, empty or out-of-range text, returns False.
            Long.Parse(num)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    Enum TipoData
        Breve
        Completa
    End Enum

    'formatta una stringa al formato cn standard
    Public Shared Function cnStr(val As Object) As String
        Return val.ToString
    End Function


    'funzione che restituisce la data ottenuta dal server
    Public Shared Function DataLeggi(tipo As TipoData) As String
        Dim tb1 As New DataTable
        Dim data As String

        Dichiarazioni.DB.ExecQry("SELECT DATE_FORMAT(NOW(),'%d/%m/%Y %H:%i:%s')", tb1, Nothing, Nothing)
        data = tb1.Rows(0)(0).ToString
        Select Case tipo
            Case TipoData.Breve
                ' The first 10 characters are the dd/mm/yyyy part of the server string, and the
                ' time is dropped.
                Return data.Substring(0, 10)
            Case TipoData.Completa
                Return data
            Case Else
                ' Only reached for a value outside TipoData, and it uses the local clock instead
                ' of the server's.
                Return Date.Now.ToString
        End Select
    End Function

    'formatta un importo aggiungendo il simbolo dell'euro e il punto delle migliaia
    Public Shared Function FormattaImporto(importo As String) As String
        If IsNumeric(importo) Then
            ' CInt rounds to a whole number and the separator comes from the current culture. For
            ' example, "1234567,4" becomes "1.234.567 €" under Italian settings. Values outside
            ' the Integer range throw.
            Return String.Format("{0:#,0}", CInt(importo)) & " €"
        Else
            Return importo
        End If

    End Function

    'funzione che elimina tutte le righe di una datatable in base al contenuto
    'di una colonna
    Public Shared Sub DatatableEliminaRighe(ByRef tbl As DataTable, colonna As String, valore As String)
        Dim elimina As New List(Of Integer)

        For i = 0 To tbl.Rows.Count - 1
            ' The comparison ignores case, unlike DatatableRicerca, which needs an exact match.
            If tbl.Rows(i).Item(colonna).ToString.ToUpper = valore.ToUpper Then elimina.Add(i)
        Next

        ' Removes from the highest index down, so each RemoveAt leaves the indices still waiting
        ' in the list unchanged.
        For i = elimina.Count - 1 To 0 Step -1
            tbl.Rows.RemoveAt(elimina(i))
        Next

    End Sub
    'trova il numero max di una colonna
    Public Shared Function DatatableMaxColonna(tbl As DataTable, colonna As String) As String
        Dim max As Integer
        If tbl.Rows.Count > 0 Then
            ' Every value in the column must parse as an Integer, or a FormatException escapes. An
            ' empty table returns "".
            max = Integer.Parse(tbl.Rows(0)(colonna).ToString)
            For i = 1 To tbl.Rows.Count - 1
                If Integer.Parse(tbl.Rows(i)(colonna).ToString) > max Then
                    max = Integer.Parse(tbl.Rows(i)(colonna).ToString)
                End If
            Next
            Return max.ToString
        Else
            Return ""
        End If

    End Function

    'ricerca una valore in un campo della tabella se trova restituisce true
    Public Shared Function DatatableRicerca(tbl As DataTable, valoreRic As String, nomeCampo As String)
        For Each riga As DataRow In tbl.Rows
            If riga.Item(nomeCampo).ToString = valoreRic Then Return True
        Next
        Return False
    End Function

    'funzione che aggiorna tutte le righe di una datatable in base al contenuto
    'di una colonna
    Public Shared Sub DatatableAggiornaColonne(ByRef tbl As DataTable, colonna As String, valore As String, nuovacolonna As String, nuovovalore As String)

        For i = 0 To tbl.Rows.Count - 1
            If tbl.Rows(i).Item(colonna).ToString.ToUpper = valore.ToUpper Then
                tbl.Rows(i).Item(nuovacolonna) = nuovovalore
            End If
        Next

    End Sub


    Public Shared Sub EliminaRighe(ByRef tbl As DataTable, campo As String, valore As String)

        For Each riga As DataRow In tbl.Rows
        Next


    End Sub

 
   


    'replica una riga. I temini sorgente e destinazione devono avere la stessa struttura
    Public Shared Sub CopiaRiga(sorg As DataRow, ByRef dest As DataRow)

        ' The new row comes from the source's table but is not added to it. ByRef is needed so the
        ' caller receives the new row, and every value is stored as it is, nulls included.
        dest = sorg.Table.NewRow()
        For i = 0 To sorg.ItemArray.Length - 1
            dest.Item(i) = sorg(i)
        Next

    End Sub


    'inserisce degli elementi in una combo 
    Public Shared Sub ComboRiempi(combo As ComboBox, tbl As DataTable, NomeItem As String, NomeValue As String, Optional ByVal primovuoto As Boolean = False, Optional ByVal svuota As Boolean = True)

        combo.BeginUpdate()
        If svuota Then
            combo.Text = ""
            combo.Items.Clear()
            ' The empty first item is added only when the list is cleared.
            If primovuoto Then combo.Items.Add(New ElementoLista("", ""))
        End If

        For Each riga As DataRow In tbl.Rows
            combo.Items.Add(New ElementoLista(riga.Item(NomeItem).ToString, riga.Item(NomeValue).ToString))
        Next
        combo.EndUpdate()

    End Sub

    'recupera il valore di una combo
    Public Shared Function ComboOttieniValore(combo As ComboBox)
        If combo.SelectedIndex < 0 Then
            Return ""
        Else
            ' Every item in the combo must be an ElementoLista, or DirectCast throws.
            Return DirectCast(combo.SelectedItem, ElementoLista).Valore
        End If
    End Function

    'seleziona un item di una combo in base al valore
    Public Shared Sub ComboSelezionaValore(combo As ComboBox, valore As String)

        For Each el As ElementoLista In combo.Items
            If el.Valore = valore Then
                combo.SelectedItem = el
                Return
            End If
        Next
    End Sub
    'seleziona un item di una combo in base al testo
    Public Shared Sub ComboSelezionaTesto(combo As ComboBox, testo As String)

        For Each el As ElementoLista In combo.Items
            If el.Testo = testo Then
                combo.SelectedItem = el
                Return
            End If
        Next
    End Sub
    'ricerca se il testo di una combo è tra gli elementi. Se si restituisce true
    Public Shared Function ComboTestoEsiste(combo As ComboBox) As Boolean
        Dim ricerca As String = combo.Text.ToUpper
        For Each el As ElementoLista In combo.Items
            If el.Testo.ToUpper = ricerca Then
                Return True
            End If
        Next
        Return False
    End Function

    'riempe una griglia
    Public Shared Sub GrigliaRiempi(griglia As DataGridView, tbl As DataTable)
        ' Clearing the source first forces a rebind even when the same table is passed again.
        griglia.DataSource = Nothing
        griglia.DataSource = tbl
        ' Binding selects the first row, and this leaves the grid with no selection.
        For Each row As DataGridViewRow In griglia.SelectedRows
            row.Selected = False
        Next

    End Sub

    'riempe un datagridview disconnesso
    Public Shared Sub GrigliaRiempiDisconnesso(griglia As DataGridView, tbl As DataTable)
        ' Only the rows are cleared, so columns from earlier tables stay.
        griglia.Rows.Clear()
        For Each col As DataColumn In tbl.Columns
            ' Columns already in the grid are kept, and only missing ones are added as read-only
            ' text columns.
            If griglia.Columns(col.ColumnName) Is Nothing Then 'aggiunge una colonna se non esiste
                Dim nuovaColonna As New DataGridViewColumn
                nuovaColonna.CellTemplate = New DataGridViewTextBoxCell
                nuovaColonna.Name = col.ColumnName
                nuovaColonna.HeaderText = col.ColumnName
                nuovaColonna.ReadOnly = True
                griglia.Columns.Add(nuovaColonna)

            End If
        Next
        For Each riga As DataRow In tbl.Rows
            Dim idx = griglia.Rows.Add 'aggiunge una riga vuota
            For Each col As DataColumn In tbl.Columns 'riempe la riga
                griglia.Rows(idx).Cells(col.ColumnName).Value = riga.Item(col.ColumnName).ToString
            Next
        Next
    End Sub
    'funzione che restituisce true se la data è corretta
    Public Shared Function ValidaDate(data) As Boolean
        Try
            If data.ToString = "" Then
                Return False
            End If
            ' An empty value or a year before 1850 counts as invalid, and any parse error also
            ' returns False.
            If DateTime.Parse(data).Year < 1850 Then
                Return False
            End If
            Return True
        Catch ex As Exception

            Return False
        End Try

    End Function

    'funzione che toglie gli slash da una data sg,a/m/a
    Public Shared Function DataSenzaSlash(data As String) As String
        Return data.Replace("/", "")
        End Function

    'funzione che formatta un importo per il database
    Public Shared Function FormattaVirgola(str As String)
        ' Turns a dot into a comma and pads to two decimals. For example, "7" becomes "7,00",
        ' "12.5" becomes "12,50", and "3," becomes "3,00". Only the part after the first comma is
        ' checked, so three or more decimals are left unchanged.
        str = str.Replace(".", ",")
        If Not str.Contains(",") Then
            Return str & ",00"
        Else
            Dim params As String() = str.Split(",")
            If params(1).Length = 0 Then
                Return str & "00"
            ElseIf params(1).Length = 1 Then
                Return str & "0"
            Else
                Return str
            End If
        End If

    End Function
    'verifica che un valore sia presente in una lista
    Public Shared Function ListaRicerca(lista As List(Of String), valorecerca As String)

        For Each item As String In lista
            If valorecerca.ToUpper = item.ToUpper Then Return True
        Next
        Return False

    End Function
    'funzione che crea una pagina html ricavandola da una griglia
    Public Shared Function EsportaGrigliaHtml(grd As DataGridView, nome As String, intestazione As String) As String
        If Not IO.Directory.Exists(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\") Then
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\")
        End If
        ' CreateText overwrites any existing file with the same name in the Temp folder.
        Using file As IO.StreamWriter = IO.File.CreateText(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\" & nome)
            file.WriteLine("<html>")
            file.WriteLine("<head>")
            file.WriteLine("</head>")
            file.WriteLine("<body>")
            file.WriteLine("<h1 align='center'>" & intestazione & "</h1>")
            file.WriteLine("<table style='font-size:9px;width:740px;' align='center'>")
            file.WriteLine("<tr>")
            For Each col As DataGridViewColumn In grd.Columns
                ' Only visible columns are written, in grid order, so headers and cells line up.
                If col.Visible Then file.WriteLine("<td><b>" & col.HeaderText & "</b></td>")
            Next
            file.WriteLine("</tr>")
            For Each riga As DataGridViewRow In grd.Rows
                file.WriteLine("<tr>")
                For Each col As DataGridViewColumn In grd.Columns
                    If col.Visible Then file.WriteLine("<td>" & Convert.ToString(riga.Cells(col.Name).Value) & "</td>")

                Next
                file.WriteLine("</tr>")
            Next
            file.WriteLine("</table>")
            file.WriteLine("</body>")
            file.WriteLine("</html>")

            file.Close()
        End Using
        Return IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Temp\" & nome

    End Function

    'rimuove gli zeri ianziali dal codice immobile
    Public Shared Function RimuoviZeroIniziale(str As String) As String
        ' For example, "00120" becomes "120" and "000" becomes "".
        Do While str.StartsWith("0")
            str = str.Substring(1)
        Loop
        Return str
    End Function


    'conta il numero di righe di un file
    Public Shared Function FileOttieniNumeroRighe(fileName As String)
        Dim riga As String
        Dim reader As New IO.StreamReader(fileName)
        Dim cont As Integer = 0
        ' ReadLine does not count a final newline as an extra empty line.
        Do While Not reader.EndOfStream
            riga = reader.ReadLine
            cont = cont + 1
        Loop
        reader.Close()
        Return cont
    End Function

    'verifica se un valore puo' essere convertito in double

    Public Shared Function isDouble(valore As String) As Boolean
        Try
            Double.Parse(valore)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    'rimuove gli zeri o gli spazi finali
    Public Shared Function RimuoviZeroSpazioFinale(str As String) As String
        ' Zeros and spaces are stripped in any mix. For example, "12.500 " becomes "12.5" and
        ' "100" becomes "1".
        Do While str.EndsWith("0") Or str.EndsWith(" ")
            str = str.Substring(0, str.Length - 1)
        Loop
        Return str
    End Function

    'funzione che esegue un'azione sul thread del form
    Public Shared Sub EseguiThreadForm(frm As Form, ByVal azioni As Action)
        If frm.InvokeRequired Then
            ' Off the UI thread, Invoke blocks until the recursive call has run on the form's
            ' thread, where InvokeRequired is False and the action runs.
            frm.Invoke(Sub(f As Form, a As Action) EseguiThreadForm(f, a), frm, azioni)
        Else
            azioni.Invoke()
        End If
    End Sub

End Class
