''' <summary>
''' Lets the user pick files, checks each one with TarsuImport.ControllaFile and lists it with a
''' coloured status, then imports the listed files on a background worker. A row's fourth column
''' decides whether it is imported: only rows whose check returned Ok leave it empty. The worker
''' reports each file's progress to AggiornaImportato, which marshals onto the UI thread and finds
''' the row by folder plus "\" plus name. While the import runs, the importInCorso flag and the
''' disabled buttons stop the user from editing the list, starting again or closing the form.
''' </summary>
Public Class frmImportDatiMetriciTarsu

#Region "Campi privati"
    ''' <summary>
    ''' Set to True just before the worker starts and back to False in RunWorkerCompleted; while
    ''' True, FormClosing cancels every close attempt.
    ''' </summary>
    Private importInCorso As Boolean = False
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The completion handler re-enables every button except the start button, so a
            ' disabled start button means the list holds a finished run; it is cleared before new
            ' files are added.
            If Not btnAvviaImport.Enabled Then
                lstFileImport.Items.Clear()
                btnAvviaImport.Enabled = True
            End If

            For Each nomeFile As String In OpenFileDialog1.FileNames
                ' Files already in the list are skipped silently, with no new row or message.
                If Not ControllaSeFilePresente(nomeFile) Then
                    Dim ret As String = String.Empty

                    Dim fileInfo As New IO.FileInfo(nomeFile)

                    Dim err As String = String.Empty
                    ' ControllaFile fills ret and err by reference; ret goes into column 3 for
                    ' already-imported files and err is appended to the text for files that cannot
                    ' be imported.
                    Select Case TarsuImport.ControllaFile(ret, nomeFile, err)
                        Case TarsuImport.StatoControllo.Importato
                            'File importabile ma già importato
                            Dim item As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {fileInfo.Name, fileInfo.DirectoryName, "File già importato, impossibile importare", ret}))
                            ' Without this the row-level style overrides the sub-item colour and
                            ' fonts set on the next lines.
                            item.UseItemStyleForSubItems = False
                            item.SubItems(2).ForeColor = Color.Orange
                            item.SubItems(0).Font = New Font(item.Font, FontStyle.Bold)
                            item.SubItems(1).Font = New Font(item.Font, FontStyle.Bold)
                            item.SubItems(2).Font = New Font(item.Font, FontStyle.Bold)

                        ' Only this case leaves column 3 empty, which is what
                        ' FileImportabiliInLista and the worker treat as "to import".
                        Case TarsuImport.StatoControllo.Ok
                            'File importabile
                            Dim item As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {fileInfo.Name, fileInfo.DirectoryName, "Non importato", ""}))

                            item.UseItemStyleForSubItems = False

                            item.SubItems(2).ForeColor = Color.Blue
                            item.SubItems(0).Font = New Font(item.Font, FontStyle.Bold)
                            item.SubItems(1).Font = New Font(item.Font, FontStyle.Bold)
                            item.SubItems(2).Font = New Font(item.Font, FontStyle.Bold)

                        Case TarsuImport.StatoControllo.FileNonImportabile
                            Dim item As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {fileInfo.Name, fileInfo.DirectoryName, "Impossibile importare il file: " & err, "-"}))

                            item.UseItemStyleForSubItems = False
                            item.SubItems(2).ForeColor = Color.Red
                            item.SubItems(0).Font = New Font(item.Font, FontStyle.Bold)
                            item.SubItems(1).Font = New Font(item.Font, FontStyle.Bold)
                            item.SubItems(2).Font = New Font(item.Font, FontStyle.Bold)
                    End Select

                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Compares the folder combined with the name with the given path as an exact string, so two
    ''' spellings of the same file are both added.
    ''' </summary>
    Public Function ControllaSeFilePresente(ByVal nome As String) As Boolean
        For Each item As ListViewItem In lstFileImport.Items
            If IO.Path.Combine(item.SubItems.Item(1).Text, item.SubItems.Item(0).Text) = nome Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        If lstFileImport.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        If MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            For Each item As ListViewItem In lstFileImport.SelectedItems
                lstFileImport.Items.Remove(item)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns True as soon as at least one row has an empty column 3, meaning at least one file
    ''' passed the check as Ok.
    ''' </summary>
    Private Function FileImportabiliInLista() As Boolean
        Dim cont As Integer = 0
        For Each item As ListViewItem In lstFileImport.Items
            If item.SubItems.Item(3).Text = "" Then
                cont += 1
            End If
        Next

        Return cont > 0
    End Function

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        ' The checks run in order: an empty list, then no importable rows, and only then the
        ' confirmation prompt.
        If lstFileImport.Items.Count = 0 Then
            MessageBox.Show("Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        ElseIf Not FileImportabiliInLista() Then
            MessageBox.Show("Non sono presenti file importabili in lista", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        ElseIf MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            importInCorso = True

            btnAvviaImport.Enabled = False
            btnAggiungi.Enabled = False
            btnRimuovi.Enabled = False
            btnChiudi.Enabled = False

            ProgressBar1.Style = ProgressBarStyle.Marquee

            ' Every row is sent to the worker, not just importable ones; the worker skips any
            ' entry whose IDImport is non-empty.
            Dim l As New List(Of InformazioniFlusso)
            For Each item As ListViewItem In lstFileImport.Items
                ' Nothing on a Structure gives both fields the value Nothing; for an Ok row
                ' IDImport stays Nothing, and VB compares Nothing = "" as True, so the worker
                ' imports it.
                Dim f As InformazioniFlusso = Nothing
                ' The path is built with the same concatenation that AggiornaImportato later
                ' matches against, so the strings compare equal.
                f.Path = item.SubItems.Item(1).Text & "\" & item.SubItems.Item(0).Text
                If item.SubItems.Item(3).Text <> "" Then
                    ' For a row that cannot be imported, column 3 is "-", so IDImport = "-" and
                    ' the worker skips it.
                    f.IDImport = item.SubItems.Item(3).Text
                End If
                l.Add(f)
            Next

            ' The list arrives in bwkImport_DoWork as e.Argument.
            bwkImport.RunWorkerAsync(l)

        End If
    End Sub

    Private Sub AggiornaImportato(ByVal path As String, ByVal stato As Integer, ByVal mess As String)
        ' Called from the worker thread; Invoke runs agg synchronously on the UI thread,
        ' re-entering this method where InvokeRequired is False.
        If InvokeRequired Then
            Invoke(agg, New Object() {path, stato, mess})
        Else
            Dim item As ListViewItem = Nothing

            For Each it As ListViewItem In lstFileImport.Items
                If it.SubItems.Item(1).Text & "\" & it.SubItems.Item(0).Text = path Then
                    item = it
                    Exit For
                End If
            Next

            ' If no row matches the path, for example because it was removed, the update is
            ' dropped.
            If item IsNot Nothing Then
                Select Case stato
                    Case -1 'In Corso
                        ' A blank message falls back to the default in-progress text.
                        If mess.Trim <> "" Then
                            item.SubItems.Item(2).Text = mess
                        Else
                            item.SubItems.Item(2).Text = "Import in corso..."
                        End If
                        item.SubItems.Item(2).ForeColor = Color.DimGray

                    Case 0 'OK 
                        item.SubItems.Item(2).Text = "Import completato con successo"

                        item.SubItems.Item(2).ForeColor = Color.Green
                    Case 1 'Errori 
                        item.SubItems.Item(2).Text = "Import completato con errori"

                        item.SubItems.Item(2).ForeColor = Color.Yellow
                    Case 2 'KO
                        item.SubItems.Item(2).Text = "Import non riuscito"
                        ' The exception message passed by the worker is appended after a colon
                        ' when it is not blank.
                        If mess.Trim <> "" Then
                            item.SubItems.Item(2).Text &= ": " & mess
                        End If

                        item.SubItems.Item(2).ForeColor = Color.Red
                    Case 3
                        item.SubItems.Item(2).Text = "Cancellazione vecchio flusso in corso..."
                        item.SubItems.Item(2).ForeColor = Color.DimGray

                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Delegate bound to AggiornaImportato, used by the Invoke above.
    ''' </summary>
    Private agg As New AggiornaImportatoDelegato(AddressOf AggiornaImportato)

    Private Sub bwkImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        For Each f As InformazioniFlusso In e.Argument
            Try
                ' Rows marked already imported or not importable carry a non-empty IDImport and
                ' get no status update at all.
                If f.IDImport = "" Then
                    'Path, -1 => in corso
                    AggiornaImportato(f.Path, -1, "")
                    ' An exception here skips the "ok" update and goes to the Catch, so that row
                    ' shows state 2 with the message while the loop continues with the next file.
                    TarsuImport.EseguiImport(f.Path)
                    'Path, 0 => ok
                    AggiornaImportato(f.Path, 0, "")
                End If
            Catch ex As Exception
                'Path, 2 => failed
                AggiornaImportato(f.Path, 2, ex.Message)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' The signature must match AggiornaImportato so that agg can wrap it.
    ''' </summary>
    Public Delegate Sub AggiornaImportatoDelegato(ByVal path As String, ByVal stato As Integer, ByVal err As String)

    ''' <summary>
    ''' Per-file work item: Path locates the file and IDImport, when set, marks the file to be
    ''' skipped.
    ''' </summary>
    Public Structure InformazioniFlusso
        Public Path As String
        Public IDImport As String
    End Structure

    ''' <summary>
    ''' Runs on the UI thread after DoWork ends, whether the files succeeded or failed.
    ''' </summary>
    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        ProgressBar1.Style = ProgressBarStyle.Blocks

        btnAggiungi.Enabled = True
        btnRimuovi.Enabled = True
        btnChiudi.Enabled = True

        importInCorso = False

        MessageBox.Show("Procedura di import terminata", "Import avvenuto", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub frmImportDatiMetriciTarsu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If importInCorso Then
            ' Blocks both the close button and the window's own close while the worker is still
            ' running.
            e.Cancel = True
        End If
    End Sub
End Class
