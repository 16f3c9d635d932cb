''' <summary>
''' Lets the user pick files, checks each one through Planimetrie.ControllaFile and runs the import
''' of the accepted ones on a BackgroundWorker. The four-column ListView is the shared state: file
''' name, folder, status text and import ID. In the ID column, an empty value marks a row to import,
''' while an existing ID or "-" marks one to skip. Starting the import copies the rows into
''' InformazioniFlusso values for the worker, and the worker reports back through AggiornaImportato,
''' which moves the update onto the UI thread and finds the row again by name or folder. The
''' importInCorso flag blocks closing the form until RunWorkerCompleted clears it.
''' </summary>
Public Class frmPlanimetrieImport
    ''' <summary>
    ''' Set to True just before the worker starts and back to False in RunWorkerCompleted, and
    ''' FormClosing reads it to refuse closing.
    ''' </summary>
    Private importInCorso As Boolean = False
    ''' <summary>
    ''' The same instance serves the file checks on the UI thread and EseguiImport on the worker
    ''' thread, and DoWork attaches its MessaggioImport event.
    ''' </summary>
    Private importPlanimetrie As New Planimetrie()
    ''' <summary>
    ''' Points back at AggiornaImportato so that method can call itself again through Me.Invoke when
    ''' it is called off the UI thread.
    ''' </summary>
    Private agg As New AggiornaImportatoDelegato(AddressOf AggiornaImportato)

    Public Sub New()
        InitializeComponent()
    End Sub
    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungiFiles.Click
        If fdlgCatasto.ShowDialog() = DialogResult.OK Then
            ' The folder comes from the first selected file only and is written as column 1 of
            ' every row added in this pass.
            Dim path As String = System.IO.Path.GetDirectoryName(fdlgCatasto.FileNames(0))

            Dim fileNames() As String = fdlgCatasto.FileNames

            ' btnAvviaImport is disabled again only by the start handler and is not re-enabled
            ' when the worker completes, so the first add after an import clears the old results
            ' and starts a new list.
            If btnAvviaImport.Enabled = False Then
                lstFileImport.Items.Clear()
                btnAvviaImport.Enabled = True
            End If
            ' Declared once outside the loop and never reset, so whatever value it holds after
            ' ControllaFile is what an Importato row records as its import ID.
            Dim idImportEsistente As String = String.Empty
            For Each fileName As String In fileNames
                'controllo se già presente in lista
                If Not ControllaSeFilePresente(fileName) Then
                    Dim statoControllo As Planimetrie.StatoControllo = importPlanimetrie.ControllaFile(idImportEsistente, fileName, path)
                    Select Case statoControllo
                        Case Planimetrie.StatoControllo.Importato
                            ' The existing ID goes into column 3, so FileImportabiliInLista does
                            ' not count this row and DoWork skips it.
                            Dim lstItem As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {fileName, path, "File già importato, impossibile importare", idImportEsistente}))
                            ' Without this line the ForeColor and Font set on single subitems
                            ' would be ignored in favour of the item's own style.
                            lstItem.UseItemStyleForSubItems = False
                            lstItem.SubItems(2).ForeColor = Color.Orange
                            lstItem.SubItems(0).Font = New System.Drawing.Font(lstItem.Font, System.Drawing.FontStyle.Bold)
                            lstItem.SubItems(1).Font = New System.Drawing.Font(lstItem.Font, System.Drawing.FontStyle.Bold)
                            lstItem.SubItems(2).Font = New System.Drawing.Font(lstItem.Font, System.Drawing.FontStyle.Bold)
                        Case Planimetrie.StatoControllo.Ok
                            ' The empty column 3 is what marks this row as one the import will
                            ' process.
                            Dim lstItem As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {fileName, path, "Non importato", ""}))
                            lstItem.UseItemStyleForSubItems = False
                            lstItem.SubItems(2).ForeColor = Color.Blue
                            lstItem.SubItems(0).Font = New System.Drawing.Font(lstItem.Font, System.Drawing.FontStyle.Bold)
                            lstItem.SubItems(1).Font = New System.Drawing.Font(lstItem.Font, System.Drawing.FontStyle.Bold)
                            lstItem.SubItems(2).Font = New System.Drawing.Font(lstItem.Font, System.Drawing.FontStyle.Bold)

                        Case Planimetrie.StatoControllo.FileNonImportabile
                            ' "-" fills the ID column so rejected rows are neither counted as
                            ' importable nor passed to EseguiImport.
                            Dim lstItem As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {fileName, path, "Impossibile importare il file", "-"}))
                            lstItem.UseItemStyleForSubItems = False
                            lstItem.SubItems(2).ForeColor = Color.Red
                            lstItem.SubItems(0).Font = New System.Drawing.Font(lstItem.Font, System.Drawing.FontStyle.Bold)
                            lstItem.SubItems(1).Font = New System.Drawing.Font(lstItem.Font, System.Drawing.FontStyle.Bold)
                            lstItem.SubItems(2).Font = New System.Drawing.Font(lstItem.Font, System.Drawing.FontStyle.Bold)

                        Case Planimetrie.StatoControllo.FileMancanti
                            Dim lstItem As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {fileName, path, "Impossibile caricare i dati: non sono presenti tutti i file .ZIP, verificare che ci siano tutti e 3 i tipi di file.", "-"}))
                            lstItem.UseItemStyleForSubItems = False
                            lstItem.SubItems(2).ForeColor = Color.Red
                            lstItem.SubItems(0).Font = New System.Drawing.Font(lstItem.Font, System.Drawing.FontStyle.Bold)
                            lstItem.SubItems(1).Font = New System.Drawing.Font(lstItem.Font, System.Drawing.FontStyle.Bold)
                            lstItem.SubItems(2).Font = New System.Drawing.Font(lstItem.Font, System.Drawing.FontStyle.Bold)
                    End Select
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Compares column 0 with an ordinal, case-sensitive string equality, and returns at the first
    ''' match.
    ''' </summary>
    Public Function ControllaSeFilePresente(ByVal nome As String) As Boolean
        For Each Item As ListViewItem In lstFileImport.Items
            If Item.SubItems(0).Text = nome Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function ControllaSeCartellaPresente(ByVal cartella As String) As Boolean
        'Valuta se è presente una riga con la path come secondo elemento, nome vuoto
        For Each Item As ListViewItem In lstFileImport.Items
            ' Matches only rows whose name column is empty, the same row shape AggiornaImportato
            ' matches by folder.
            If Item.SubItems(1).Text = cartella And Item.SubItems(0).Text = "" Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        'Chiede se sono sicuro...poi elimino le voci selezionate dalla lista
        If lstFileImport.SelectedItems.Count <> 0 Then
            If MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                For Each selezionato As ListViewItem In lstFileImport.SelectedItems
                    lstFileImport.Items.Remove(selezionato)
                Next
            End If
        End If
    End Sub

    Private Function FileImportabiliInLista() As Boolean
        'Effettuo il controllo delle lista per vedere se ci sono file da importare
        'ovvero se c'è almeno un elemento senza ID di import (se l'id import c'è, deve essere di un import già eseguito)
        Dim cont As Integer = 0
        For Each lstItem As ListViewItem In lstFileImport.Items
            ' Only an empty ID counts, so rows holding an existing import ID or "-" are left out.
            If lstItem.SubItems(3).Text = "" Then
                cont = cont + 1
            End If
        Next
        Return cont > 0
    End Function
    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        ' The empty-list check comes before the importable-rows check so each case gets its own
        ' message.
        If lstFileImport.Items.Count = 0 Then
            MessageBox.Show("Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Not FileImportabiliInLista() Then
            MessageBox.Show("Non sono presenti file importabili in lista", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            importInCorso = True
            ' Every button is disabled while the worker runs, and btnAvviaImport stays disabled
            ' afterwards.
            btnAvviaImport.Enabled = False
            btnAggiungiFiles.Enabled = False
            btnRimuovi.Enabled = False
            btnChiudi.Enabled = False
            ProgressBar1.Style = ProgressBarStyle.Marquee

            ' The snapshot is built here on the UI thread so the worker never reads the ListView.
            ' Every row is included, and DoWork does the filtering by ID.
            Dim argomento As New List(Of InformazioniFlusso)
            For Each lstItem As ListViewItem In lstFileImport.Items
                Dim strc As New InformazioniFlusso
                strc.Path = lstItem.SubItems(1).Text
                strc.NomeFile = lstItem.SubItems(0).Text
                ' When the column is empty, IDImport stays Nothing, and in Visual Basic Nothing =
                ' "" is True, so DoWork still treats the row as importable.
                If lstItem.SubItems(3).Text <> "" Then
                    strc.IDImport = lstItem.SubItems(3).Text
                End If
                argomento.Add(strc)
            Next

            bwkImport.RunWorkerAsync(argomento)
        End If
    End Sub
    Public Structure InformazioniFlusso
        Public Path As String
        Public NomeFile As String
        Public IDImport As String
    End Structure

    Public Delegate Sub AggiornaImportatoDelegato(ByVal path As String, ByVal fileName As String, ByVal stato As Integer, ByVal err As String)
    ''' <summary>
    ''' The stato codes are -1 for a progress text taken from err, 0 for success, 1 for completion
    ''' with errors, 2 for failure with err appended, and 3 for deleting the old flow. Any other
    ''' value leaves the row unchanged.
    ''' </summary>
    Private Sub AggiornaImportato(ByVal path As String, ByVal fileName As String, ByVal stato As Integer, ByVal err As String)
        If Me.InvokeRequired Then
            'Invoco il delegato
            Me.Invoke(agg, New Object() {path, fileName, stato, err})
        Else
            Dim rig As ListViewItem = Nothing
            For Each Item As ListViewItem In lstFileImport.Items
                ' The first row wins: either a non-empty name equal to fileName, or a folder row
                ' with an empty name whose column 1 equals path.
                If (Item.SubItems(0).Text = fileName And Item.SubItems(0).Text <> "") Or (Item.SubItems(0).Text = "" And Item.SubItems(1).Text = path) Then
                    rig = Item
                    Exit For
                End If
            Next
            ' When no row matches, the update is dropped without any message.
            If rig IsNot Nothing Then
                Select Case stato
                    Case -1
                        rig.SubItems(2).Text = err
                        rig.SubItems(2).ForeColor = Color.DimGray
                    Case 0
                        rig.SubItems(2).Text = "Import completato con successo"
                        rig.SubItems(2).ForeColor = Color.Green
                    Case 1
                        rig.SubItems(2).Text = "Import completato con errori"
                        rig.SubItems(2).ForeColor = Color.Yellow
                    Case 2
                        rig.SubItems(2).Text = "Import non riuscito: " & err
                        rig.SubItems(2).ForeColor = Color.Red
                    Case 3
                        rig.SubItems(2).Text = "Cancellazione vecchio flusso in corso..."
                        rig.SubItems(2).ForeColor = Color.DimGray
                End Select
            End If
        End If
    End Sub
    Private Sub bwkImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        ' Each file has its own Try, so one exception marks only that row as failed (stato 2) and
        ' the loop carries on with the next file.
        For Each info As InformazioniFlusso In e.Argument
            Try
                If info.IDImport = "" Then
                    'se non c'è l'ID, si tratta di una riga da cui è possibile estrarre dati e quindi è un record che origina un flusso in import
                    AggiornaImportato(info.Path, info.NomeFile, -1, "Import in corso...")
                    ' Removing the handler before adding it keeps exactly one subscription,
                    ' however many files or runs go through this loop.
                    RemoveHandler importPlanimetrie.MessaggioImport, AddressOf Import_MessaggioImport
                    AddHandler importPlanimetrie.MessaggioImport, AddressOf Import_MessaggioImport
                    importPlanimetrie.EseguiImport(info.Path, info.NomeFile)
                    ' Success is reported only when EseguiImport returns without throwing.
                    AggiornaImportato(info.Path, info.NomeFile, 0, "")
                End If
            Catch ex As Exception
                AggiornaImportato(info.Path, info.NomeFile, 2, ex.Message)
            End Try
        Next
    End Sub

    Public Sub Import_MessaggioImport(ByVal messaggio As String, ByVal fileNameParteIniziale As String, ByVal path As String)
        ' The name passed here is used as given for the row lookup in AggiornaImportato, which
        ' also handles the thread switch.
        AggiornaImportato(path, fileNameParteIniziale, -1, "Import in corso: " & messaggio)
    End Sub

    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        'riabilita bottoni, toglie roba di waiting
        ProgressBar1.Style = ProgressBarStyle.Blocks
        btnAggiungiFiles.Enabled = True
        btnRimuovi.Enabled = True
        btnChiudi.Enabled = True
        importInCorso = False
        ' The message is shown whatever the outcome of each file, since the results stay in the
        ' status column.
        MessageBox.Show("Procedura di import terminata", "Import avvenuto", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub frmPlanimetrieImport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If importInCorso Then
            ' Cancelling here also blocks the window's close box, not only btnChiudi, while an
            ' import is running.
            e.Cancel = True
        End If
    End Sub

    Private Sub frmPlanimetrieImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub
End Class
