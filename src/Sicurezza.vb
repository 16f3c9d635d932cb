''' <summary>
''' Checks credentials against the Utenti table and changes passwords there. Only a successful
''' ControllaUsername stores the user and password in the shared properties, and a failed check
''' keeps the earlier values. CambiaPassword changes only a row that matches both the user and the
''' old password.
''' </summary>
Public Class Sicurezza

    Public Shared Function ControllaUsername(ByVal user As String, ByVal psw As String) As Boolean

        Dim Dt As New DataTable

        DB.ExecQry("SELECT * FROM Utenti WHERE Username=" & DB.fStr(user) & " AND Password=" & DB.fStr(psw), Dt, Nothing, Nothing)

        If Dt.Rows.Count > 0 Then
            Username = user
            Password = psw
            Return True
        Else
            Return False
        End If

    End Function

    Public Shared Property Username As String
    Public Shared Property Password As String

    Public Shared Sub CambiaPassword(ByVal user As String, ByVal pwd As String, ByVal nuovapwd As String)
        DB.ExecQry("UPDATE Utenti SET Password=" & DB.fStr(nuovapwd) & " WHERE Username=" & DB.fStr(user) & " AND Password=" & DB.fStr(pwd))
    End Sub

End Class
