' Flags the Identificativo rows that match a DOCFA cadastral unit, running on a background worker
' started when the form loads. The worker resets every IncrociaDocfa flag to 'N', reads the
' distinct units through Docfa.Ricerca and sets 'S' on the rows with the same section, sheet,
' number, denominator and subaltern, then marks the sync done in Sincronizzazione. Progress
' reaches the UI through SettaProgresso, which re-invokes itself on the UI thread. The cancel
' button sets a flag the loop polls, and the completion handler reports the outcome and closes the
' form, which cannot be closed while the worker runs.
Imports System.Data

Public Class frmSincronizzaDatiMetriciDocfa

  ''' <summary>
  ''' Set by the cancel button on the UI thread, polled by DoWork after each row and read by
  ''' RunWorkerCompleted to pick the cancellation message.
  ''' </summary>
  Private annullaOperazione As Boolean
  Private pausaOperazione As Boolean

#Region " SettaProgresso "
  Delegate Sub SettaProgressoDelegato(ByVal corrente As Integer, ByVal max As Integer, ByVal descrizione As String)
  ''' <summary>
  ''' Used by SettaProgresso to call itself again on the UI thread.
  ''' </summary>
  Private mySettaProgressoDelegato As New SettaProgressoDelegato(AddressOf SettaProgresso)
#End Region

#Region " Annulla Avanzamento "
  Private Sub btnAnnullaOperazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaOperazione.Click
    Dim dr As DialogResult
    pausaOperazione = True
    dr = MessageBox.Show("Annullare l'operazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    ' Only Yes sets the flag; the loop stops at its next check, so rows already set to 'S' stay
    ' flagged.
    If dr = Windows.Forms.DialogResult.Yes Then
      annullaOperazione = True
    End If
    pausaOperazione = False
  End Sub
#End Region

#Region " Impedisce la chiusura del form quando lavora il BgWorker "
  Private Sub frmSincronizzaDatiMetriciDocfa_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    If bckSincronizzaCatastoGestionale.IsBusy Then
      MessageBox.Show("E' in corso la procedura di sincronizzazione." & vbCrLf & "Fare click sul pulsante ANNULLA per terminare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      ' The user has to use the cancel button instead, and the completion handler closes the form
      ' itself.
      e.Cancel = True
    End If
  End Sub
#End Region

#Region " DoWork "
  Private Sub bckSincronizzaCatastoGestionale_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckSincronizzaCatastoGestionale.DoWork
    Try
      SettaProgresso(0, 100, "Estrazioni dati per incrocio")
      Dim sSQL As String
      ' All rows go back to 'N' first, so only units matched in this run end up 'S'.
      sSQL = "UPDATE Identificativo SET IncrociaDocfa='N'"
      DB.ExecQry(sSQL)

      Dim myDocfa As New Docfa
      Dim dres As DataTable

      dres = myDocfa.Ricerca("  DISTINCT UnitaImmobiliari.fIDImport, UnitaImmobiliari.fIDImportIDDocfa," & _
                             "UnitaImmobiliari.IDUnitaImmobiliari, UnitaImmobiliari.Sezione, " & _
                             "UnitaImmobiliari.Foglio, UnitaImmobiliari.Numero, UnitaImmobiliari.Denominatore, " & _
                             "UnitaImmobiliari.Subalterno ", _
                             "", _
                             " UnitaImmobiliari.Sezione, UnitaImmobiliari.Foglio, UnitaImmobiliari.Numero, UnitaImmobiliari.Denominatore, UnitaImmobiliari.Subalterno", _
                              "", "", "", "", "", "", False)
      ' i runs from 0 to Count-1 and max is Count-1, so the bar is full on the last row; with zero
      ' rows the loop is skipped.
      For i As Integer = 0 To dres.Rows.Count - 1
        SettaProgresso(i, dres.Rows.Count - 1, "Incrocio DOCFA")
        sSQL = "  UPDATE Identificativo SET IncrociaDocfa='S' "
        ' The Identificativo column goes through fCnLng and fCnStr when numeric, otherwise it is
        ' used as is, with null turned into ''; the DOCFA value is trimmed and quoted with fStr.
        sSQL += " WHERE " & DB.ValueIfNull(DB.IIf(DB.IsNumeric("Identificativo.SezUrb"), DB.fCnStr(DB.fCnLng("Identificativo.SezUrb")), "Identificativo.SezUrb"), "''", True) & "=" & DB.fStr(dres.Rows(i)("Sezione").ToString.Trim)
        sSQL += "    AND " & DB.ValueIfNull(DB.IIf(DB.IsNumeric("Identificativo.Foglio"), DB.fCnStr(DB.fCnLng("Identificativo.Foglio")), "Identificativo.Foglio"), "''", True) & "=" & DB.fStr(dres.Rows(i)("Foglio").ToString.Trim)
        sSQL += "    AND " & DB.ValueIfNull(DB.IIf(DB.IsNumeric("Identificativo.Numero"), DB.fCnStr(DB.fCnLng("Identificativo.Numero")), "Identificativo.Numero"), "''", True) & "=" & DB.fStr(dres.Rows(i)("Numero").ToString.Trim)
        ' Denominatore also passes through ValueIfValue with '0' and '', so a zero denominator can
        ' match a blank DOCFA one.
        sSQL += "    AND " & DB.ValueIfValue(DB.ValueIfNull(DB.IIf(DB.IsNumeric("Identificativo.Denominatore"), DB.fCnStr(DB.fCnLng("Identificativo.Denominatore")), "Identificativo.Denominatore"), "''", True), "'0'", "''") & "=" & DB.fStr(dres.Rows(i)("Denominatore").ToString.Trim)
        sSQL += "    AND " & DB.ValueIfNull(DB.IIf(DB.IsNumeric("Identificativo.Sub"), DB.fCnStr(DB.fCnLng("Identificativo.Sub")), "Identificativo.Sub"), "''", True) & "=" & DB.fStr(dres.Rows(i)("Subalterno").ToString.Trim)
        DB.ExecQry(sSQL)
        ' Returning here leaves e.Result as Nothing and skips the Sincronizzazione update, so
        ' RunWorkerCompleted reports a cancellation.
        If annullaOperazione Then Exit Sub
      Next

      sSQL = "UPDATE Sincronizzazione SET CatastoDocfaSincronizzati='S'"
      DB.ExecQry(sSQL)

      ' Index 0 is the error flag and index 1 the message, as read by RunWorkerCompleted.
      e.Result = New Object() {False, ""}

    Catch ex As Exception
      e.Result = New Object() {True, ex.Message}
    End Try
  End Sub
#End Region

#Region " Gestione Progresso "
  Public Sub SettaProgresso(ByVal corrente As Integer, ByVal max As Integer, ByVal descrizione As String)
    If Me.InvokeRequired Then
      Me.Invoke(mySettaProgressoDelegato, New Object() {corrente, max, descrizione})
    Else
      ' Maximum is set before Value, so the new value is checked against the new range.
      pbarStatoIncroci.Maximum = max
      pbarStatoIncroci.Value = corrente
      pbarStatoIncroci.Refresh()
      ' For corrente 3 and max 8 the label shows 37.5 rounded to 2 decimals and formatted by
      ' FormattaVirgola; max 0 shows 100 without dividing.
      lblPercentuale.Text = FormattaVirgola(Math.Round(If(max = 0, 100, (corrente / max) * 100), 2).ToString) & " %"
      lblDescrizione.Text = descrizione
      lblDescrizione.Refresh()
    End If
  End Sub
#End Region

#Region " RunWorkerCompleted "
  Private Sub bckSincronizzaCatastoGestionale_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckSincronizzaCatastoGestionale.RunWorkerCompleted
    If Not e.Result Is Nothing AndAlso e.Result(0) Then
      MessageBox.Show("Si è verificato il seguente errore durante l'incrocio dei dati:" & e.Result(1), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
    ElseIf annullaOperazione Then
      MessageBox.Show("Sincronizzazione annullata", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    Else
      MessageBox.Show("Sincronizzazione avvenuta con successo", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End If

    ' The worker is no longer busy here, so FormClosing lets the form close.
    Me.Close()
  End Sub
#End Region

#Region " Load "
  Private Sub frmSincronizzaDatiMetriciDocfa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    annullaOperazione = False
    pausaOperazione = False
    Me.bckSincronizzaCatastoGestionale.RunWorkerAsync()
  End Sub
#End Region

End Class
