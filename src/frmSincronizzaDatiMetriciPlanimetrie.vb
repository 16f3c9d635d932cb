' Runs a background pass that flags which Identificativo rows match a plan in CAT_Planimetrie.
' Load starts the BackgroundWorker. DoWork resets every IncrociaPlanimetria to 'N', then sets
' matching rows to 'S' one plan at a time, reporting progress through SettaProgresso. The cancel
' button sets annullaOperazione, and DoWork checks it after each UPDATE. RunWorkerCompleted reads
' the {error flag, message} array from e.Result, shows the outcome and closes the form.
Imports Microsoft.VisualBasic
Imports LeggiDatiTares.Dichiarazioni

Public Class frmSincronizzaDatiMetriciPlanimetrie 
    Public Delegate Sub SettaProgressoDelegato(ByVal corrente As Integer, ByVal max As Integer, ByVal descrizione As String) 

    ''' <summary>
    ''' Written on the UI thread by the cancel button and read by DoWork on the worker thread, only
    ''' between one plan's UPDATE and the next.
    ''' </summary>
    Dim annullaOperazione As Boolean
    Dim pausaOperazione As Boolean

    ''' <summary>
    ''' Lets SettaProgresso call itself again on the UI thread when it is called from the worker.
    ''' </summary>
    Dim mySettaProgressoDelegato As New SettaProgressoDelegato(AddressOf SettaProgresso)

    Private Sub btnAnnullaOperazione_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnullaOperazione.Click
        pausaOperazione = True

        If MessageBox.Show("Annullare l'operazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            annullaOperazione = True
        End If

        pausaOperazione = False
    End Sub

    Private Sub frmSincronizzaDatiMetriciPlanimetrie_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bckSincronizzaCatastoGestionale.IsBusy Then
            MessageBox.Show("E' in corso la procedura di sincronizzazione." + vbCrLf + "Fare click sul pulsante ANNULLA per terminare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' The form stays open while the worker runs; RunWorkerCompleted closes it itself when
            ' the work ends.
            e.Cancel = True
        End If
    End Sub

    Private Sub bckSincronizzaCatastoGestionale_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckSincronizzaCatastoGestionale.DoWork
        Try
            Dim StrSql As String

            Dim TabellaPlanimetrie As DataTable = New DataTable

            SettaProgresso(0, 100, "Estrazioni dati per incrocio")

            ' All rows are reset first so that rows with no matching plan end as 'N'. After a
            ' cancel, only rows matched so far are 'S'.
            StrSql = "UPDATE Identificativo SET IncrociaPlanimetria='N'"

            DB.ExecQry(StrSql)

            StrSql = " SELECT * FROM CAT_Planimetrie"

            DB.ExecQry(StrSql, TabellaPlanimetrie, Nothing, Nothing)

            ' Each plan row runs one UPDATE, keyed on its trimmed Foglio, Numero, Denominatore,
            ' Subalterno and Sezione.
            For Contatore As Integer = 0 To TabellaPlanimetrie.Rows.Count - 1
                ' The maximum is Count-1, so the last row reaches 100 %. With one plan row the
                ' maximum is 0, and SettaProgresso shows 100. With no rows the loop does not run.
                SettaProgresso(Contatore, TabellaPlanimetrie.Rows.Count - 1, "Incrocio planimetrie")

                StrSql = "  UPDATE Identificativo SET IncrociaPlanimetria='S' "

                ' Each condition's column side is SQL text built by DB helpers from the column
                ' name, with "''" as the null fallback. The plan side is the trimmed cell value
                ' passed through fStr.
                StrSql = StrSql + " WHERE " + DB.ValueIfNull(DB.IIf(DB.IsNumeric("Identificativo.Foglio"), DB.fCnStr(DB.fCnLng("Identificativo.Foglio")), "Identificativo.Foglio"), "''", True) + "=" + DB.fStr(TabellaPlanimetrie.Rows(Contatore)("Foglio").ToString.Trim)
                StrSql = StrSql + "    AND " + DB.ValueIfNull(DB.IIf(DB.IsNumeric("Identificativo.Numero"), DB.fCnStr(DB.fCnLng("Identificativo.Numero")), "Identificativo.Numero"), "''", True) + "=" + DB.fStr(TabellaPlanimetrie.Rows(Contatore)("Numero").ToString.Trim)
                ' Only Denominatore is also passed through ValueIfValue with "'0'" and "''".
                StrSql &= "    AND " & DB.ValueIfValue(DB.ValueIfNull(DB.IIf(DB.IsNumeric("Identificativo.Denominatore"), DB.fCnStr(DB.fCnLng("Identificativo.Denominatore")), "Identificativo.Denominatore"), "''", True), "'0'", "''") & "=" & DB.fStr(TabellaPlanimetrie.Rows(Contatore)("Denominatore").ToString.Trim)
                StrSql = StrSql + "    AND " + DB.ValueIfNull(DB.IIf(DB.IsNumeric("Identificativo.Sub"), DB.fCnStr(DB.fCnLng("Identificativo.Sub")), "Identificativo.Sub"), "''", True) + "=" + DB.fStr(TabellaPlanimetrie.Rows(Contatore)("Subalterno").ToString.Trim)
                StrSql = StrSql + "    AND " + DB.ValueIfNull(DB.IIf(DB.IsNumeric("Identificativo.SezUrb"), DB.fCnStr(DB.fCnLng("Identificativo.SezUrb")), "Identificativo.SezUrb"), "''", True) + "=" + DB.fStr(TabellaPlanimetrie.Rows(Contatore)("Sezione").ToString.Trim)

                DB.ExecQry(StrSql)
                ' Exit Sub leaves e.Result as Nothing and skips the Sincronizzazione update, so
                ' RunWorkerCompleted shows the cancel message.
                If annullaOperazione Then
                    Exit Sub
                End If
            Next Contatore

            ' This is reached only after every plan row is processed. e.Result then holds {False,
            ' ""}, or {True, message} if any step threw.
            StrSql = "UPDATE Sincronizzazione SET CatastoPlanimetrieSincronizzati='S'"
            DB.ExecQry(StrSql)

            'Risultato
            e.Result = New Object() {False, ""}
        Catch ex As Exception
            'Risultato
            e.Result = New Object() {True, ex.Message}
        End Try
    End Sub

    Public Sub SettaProgresso(ByVal corrente As Integer, ByVal max As Integer, ByVal descrizione As String)
        ' True when DoWork calls on the worker thread. Invoke blocks the worker until the UI
        ' thread has applied the update.
        If Me.InvokeRequired Then
            Me.Invoke(mySettaProgressoDelegato, New Object() {corrente, max, descrizione})
        Else

            ' Maximum is set before Value so the new value stays in range, since Value never
            ' exceeds the max passed in.
            Me.pbarStatoIncroci.Maximum = max
            Me.pbarStatoIncroci.Value = corrente
            Me.pbarStatoIncroci.Refresh()

            ' For example, corrente 1 and max 3 give 1/3*100 = 33.33…, which rounds to 33.33
            ' before FormattaVirgola. A max of 0 shows 100.
            Me.lblPercentuale.Text = Fn.FormattaVirgola(Math.Round(If(max = 0, 100, corrente / max * 100), 2).ToString) & " %"

            Me.lblDescrizione.Text = descrizione
            Me.lblDescrizione.Refresh()

        End If
    End Sub

    Private Sub bckSincronizzaCatastoGestionale_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckSincronizzaCatastoGestionale.RunWorkerCompleted
        ' e.Result is Nothing after a cancel, which sends control to the annullaOperazione branch.
        If e.Result IsNot Nothing AndAlso e.Result(0) Then
            MessageBox.Show("Si è verificato il seguente errore durante l'incrocio dei dati:" & e.Result(1), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf annullaOperazione Then
            MessageBox.Show("Sincronizzazione annullata", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            MessageBox.Show("Sincronizzazione avvenuta con successo", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Me.Close()
    End Sub

    Private Sub frmSincronizzaDatiMetriciPlanimetrie_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        annullaOperazione = False
        pausaOperazione = False

        ' The sync starts as soon as the form loads, with no user confirmation.
        bckSincronizzaCatastoGestionale.RunWorkerAsync()
    End Sub
End Class
