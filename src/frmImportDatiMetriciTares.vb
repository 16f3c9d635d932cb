''' <summary>
''' Lets the user pick files, check each with TaresImport.ControllaFile, list them with a coloured
''' status, then import the eligible ones on a BackgroundWorker while the list shows each file's
''' progress. The fourth column of each row is the key state: an empty value marks a file still to
''' import, while an import ID or "-" excludes it. The start handler turns the rows into
''' InformazioniFlusso values for the worker. Each worker step goes through AggiornaImportato, which
''' finds the row by its rebuilt path. The importInCorso flag and the disabled buttons lock the form
''' until RunWorkerCompleted releases them.
''' </summary>
Public Class frmImportDatiMetriciTares

#Region " DELEGATI "
    ''' <summary>
    ''' Has the same signature as AggiornaImportato, so the agg field can pass that method to Invoke
    ''' when a call arrives from the worker thread.
    ''' </summary>
    Public Delegate Sub AggiornaImportatoDelegato(ByVal path As String, ByVal stato As Integer, ByVal err As String)
#End Region

#Region " STRUTTURE "
    ''' <summary>
    ''' The data passed to the worker for one row: its full path and, for rows that must be skipped,
    ''' the ID from the fourth column.
    ''' </summary>
    Public Structure InformazioniFlusso
        Dim Path As String
        Dim IDImport As String
    End Structure
#End Region

#Region " ATTRIBUTI "
    ''' <summary>
    ''' True from the confirmed start until RunWorkerCompleted; FormClosing reads it to refuse
    ''' closing mid-import.
    ''' </summary>
    Private importInCorso As Boolean = False
    'Delegato per l'aggiornamento della lista import anche se in modalita' asincrona
    Dim agg As New AggiornaImportatoDelegato(AddressOf AggiornaImportato)
#End Region

    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' RunWorkerCompleted never re-enables the start button, so after a run this branch
            ' clears the finished rows and the next pick starts a fresh list.
            If Not btnAvviaImport.Enabled Then
                lstFileImport.Items.Clear()
                btnAvviaImport.Enabled = True
            End If
            For Each file As String In OpenFileDialog1.FileNames
                ' A file already listed under the same full path is skipped, so picking it again
                ' adds no duplicate row.
                If Not ControllaSeFilePresente(file) Then
                    Dim idimp As String = String.Empty
                    Dim fi As New System.IO.FileInfo(file)
                    Dim mess As String = String.Empty
                    Dim stato As TaresImport.StatoControllo = TaresImport.ControllaFile(idimp, file, mess)
                    Select Case stato
                        Case TaresImport.StatoControllo.Importato
                            ' The ID that ControllaFile left in idimp goes into the fourth column;
                            ' a non-empty value there keeps the row out of the import.
                            Dim nuovo As Windows.Forms.ListViewItem = lstFileImport.Items.Add(New Windows.Forms.ListViewItem(New String() {fi.Name, fi.DirectoryName, "File già importato, impossibile importare", idimp}))
                            nuovo.UseItemStyleForSubItems = False
                            nuovo.SubItems(2).ForeColor = Color.Orange
                            nuovo.SubItems(0).Font = New Font(nuovo.Font, FontStyle.Bold)
                            nuovo.SubItems(1).Font = New Font(nuovo.Font, FontStyle.Bold)
                            nuovo.SubItems(2).Font = New Font(nuovo.Font, FontStyle.Bold)
                        Case TaresImport.StatoControllo.FileNonImportabile
                            ' "-" fills the fourth column so that a file that failed the check
                            ' also counts as not importable.
                            Dim nuovo As Windows.Forms.ListViewItem = lstFileImport.Items.Add(New Windows.Forms.ListViewItem(New String() {fi.Name, fi.DirectoryName, "Impossibile importare il file: " & mess, "-"}))
                            nuovo.UseItemStyleForSubItems = False
                            nuovo.SubItems(2).ForeColor = Color.Red
                            nuovo.SubItems(0).Font = New Font(nuovo.Font, FontStyle.Bold)
                            nuovo.SubItems(1).Font = New Font(nuovo.Font, FontStyle.Bold)
                            nuovo.SubItems(2).Font = New Font(nuovo.Font, FontStyle.Bold)
                        Case TaresImport.StatoControllo.Ok
                            ' An empty fourth column marks the only rows that
                            ' FileImportabiliInLista counts and DoWork imports.
                            Dim nuovo As Windows.Forms.ListViewItem = lstFileImport.Items.Add(New Windows.Forms.ListViewItem(New String() {fi.Name, fi.DirectoryName, "Non importato", ""}))
                            nuovo.UseItemStyleForSubItems = False
                            nuovo.SubItems(2).ForeColor = Color.Blue
                            nuovo.SubItems(0).Font = New Font(nuovo.Font, FontStyle.Bold)
                            nuovo.SubItems(1).Font = New Font(nuovo.Font, FontStyle.Bold)
                            nuovo.SubItems(2).Font = New Font(nuovo.Font, FontStyle.Bold)
                    End Select
                End If
            Next
        End If
    End Sub

    Public Function ControllaSeFilePresente(ByVal nome As String) As Boolean
        For Each it As Windows.Forms.ListViewItem In lstFileImport.Items
            ' Rebuilds the full path from the directory and name columns and compares it with an
            ' exact, case-sensitive string test; for example, "C:\dati" and "a.txt" match only
            ' "C:\dati\a.txt".
            If IO.Path.Combine(it.SubItems(1).Text, it.SubItems(0).Text) = nome Then Return True
        Next
        Return False
    End Function

    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        If lstFileImport.SelectedItems.Count = 0 Then Exit Sub
        If MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            For Each it As Windows.Forms.ListViewItem In lstFileImport.SelectedItems
                lstFileImport.Items.Remove(it)
            Next
        End If
    End Sub

    Private Function FileImportabiliInLista() As Boolean
        Dim c As Integer = 0
        For Each it As Windows.Forms.ListViewItem In lstFileImport.Items
            ' A row counts only when its fourth column is empty, meaning ControllaFile returned Ok
            ' for it.
            If it.SubItems(3).Text = "" Then c += 1
        Next
        Return c > 0
    End Function

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        If lstFileImport.Items.Count = 0 Then
            MessageBox.Show("Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Not FileImportabiliInLista() Then
            MessageBox.Show("Non sono presenti file importabili in lista", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            importInCorso = True
            btnAvviaImport.Enabled = False
            btnAggiungi.Enabled = False
            btnRimuovi.Enabled = False
            btnChiudi.Enabled = False
            ' Marquee style is used because the worker reports no count of done files, only
            ' per-row text.
            ProgressBar1.Style = ProgressBarStyle.Marquee
            Dim arglist As New System.Collections.Generic.List(Of InformazioniFlusso)
            For Each it As Windows.Forms.ListViewItem In lstFileImport.Items
                Dim infoFlusso As InformazioniFlusso = Nothing
                ' The path is joined with "\" in the same way as the lookup in AggiornaImportato,
                ' so the status updates find this row.
                infoFlusso.Path = it.SubItems(1).Text & "\" & it.SubItems(0).Text
                ' When the column is empty, IDImport stays Nothing, and DoWork's comparison with
                ' "" treats it as empty, so the file is imported.
                If it.SubItems(3).Text <> "" Then infoFlusso.IDImport = it.SubItems(3).Text
                arglist.Add(infoFlusso)
            Next
            ' Passes the list as the worker argument; DoWork runs on a pool thread and must not
            ' touch controls directly.
            bwkImport.RunWorkerAsync(arglist)
        End If
    End Sub

    ''' <summary>
    ''' Called from the worker for each step; Invoke blocks the worker until the UI thread has
    ''' changed the row. Codes: -1 running (or a custom text), 0 success, 1 done with errors, 2
    ''' failed plus its message, 3 deleting an old flow. An unknown code or path leaves the list
    ''' unchanged.
    ''' </summary>
    Private Sub AggiornaImportato(ByVal path As String, ByVal stato As Integer, ByVal mess As String)
        If Me.InvokeRequired Then
            Me.Invoke(agg, New Object() {path, stato, mess})
        Else
            Dim itm As Windows.Forms.ListViewItem = Nothing
            For Each it As Windows.Forms.ListViewItem In lstFileImport.Items
                If it.SubItems(1).Text & "\" & it.SubItems(0).Text = path Then
                    itm = it
                    Exit For
                End If
            Next
            If Not itm Is Nothing Then
                Select Case stato
                    Case -1
                        If mess.Trim <> "" Then
                            itm.SubItems(2).Text = mess
                        Else
                            itm.SubItems(2).Text = "Import in corso..."
                        End If
                        itm.SubItems(2).ForeColor = Color.DimGray
                    Case 0
                        itm.SubItems(2).Text = "Import completato con successo"
                        itm.SubItems(2).ForeColor = Color.Green
                    Case 1
                        itm.SubItems(2).Text = "Import completato con errori"
                        itm.SubItems(2).ForeColor = Color.Yellow
                    Case 2
                        itm.SubItems(2).Text = "Import non riuscito"
                        If mess.Trim <> "" Then
                            itm.SubItems(2).Text &= ": " & mess
                        End If
                        itm.SubItems(2).ForeColor = Color.Red
                    Case 3
                        itm.SubItems(2).Text = "Cancellazione vecchio flusso in corso..."
                        itm.SubItems(2).ForeColor = Color.DimGray
                End Select
            End If
        End If
    End Sub

    Private Sub bwkImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        ' e.Argument is typed Object, so the loop relies on late binding to enumerate the List
        ' passed in by the start handler.
        For Each itemFile As InformazioniFlusso In e.Argument
            Try
                ' Only rows with no import ID are processed; for the others the loop does nothing
                ' and their text stays as it is.
                If itemFile.IDImport = "" Then
                    AggiornaImportato(itemFile.Path, -1, "")
                    TaresImport.EseguiImport(itemFile.Path)
                    AggiornaImportato(itemFile.Path, 0, "")
                End If
            Catch ex As Exception
                AggiornaImportato(itemFile.Path, 2, ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once DoWork ends, even if DoWork ends with an exception, so it can
    ''' change the controls directly and unlock the form.
    ''' </summary>
    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        ProgressBar1.Style = ProgressBarStyle.Blocks
        btnAggiungi.Enabled = True
        btnRimuovi.Enabled = True
        btnChiudi.Enabled = True
        importInCorso = False
        MessageBox.Show("Procedura di import terminata", "Import avvenuto", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub frmImportDatiMetriciTares_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If importInCorso Then
            ' Cancelling here also blocks the window's close box and Alt+F4, not only the disabled
            ' close button, while a run is active.
            e.Cancel = True
        End If
    End Sub

End Class
