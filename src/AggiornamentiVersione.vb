Public Class AggiornamentiVersione

#Region " Codice "

    ''' <summary>
    ''' Reads the stored Versione and overwrites it with 15 whenever it differs; on a first run the
    ''' read creates the table at version 1, so the update runs right after.
    ''' </summary>
    Public Shared Sub Applica()
        Dim vers As Integer = GetDatabaseVersionInfo()
        If vers <> 15 Then
            DB.ExecQry("UPDATE  DatabaseInfo  SET Versione=" & DB.fNum(15)) ' importante non mettere nullo qui, perchè altrimenti salta tutto!
        End If
    End Sub

    ''' <summary>
    ''' Mirrors Applica for the VersionePrimaLogin column, which is read through
    ''' GetDatabaseVersionInfo(True).
    ''' </summary>
    Public Shared Sub ApplicaPrimaLogin()
        Dim vers As Integer = GetDatabaseVersionInfo(True)
        If vers <> 15 Then
            DB.ExecQry("UPDATE DatabaseInfo SET VersionePrimaLogin=" & DB.fNum(15))
        End If
    End Sub

    ''' <summary>
    ''' Any exception during the read, such as a missing table, is handled by creating DatabaseInfo
    ''' and returning 1.
    ''' </summary>
    Public Shared Function GetDatabaseVersionInfo(Optional ByVal PrimaLogin As Boolean = False) As Integer
        Try
            Dim daLeggere As DataTable = Nothing
            DB.ExecQry("SELECT Versione,VersionePrimaLogin FROM DatabaseInfo", daLeggere)
            If PrimaLogin Then
                ' Only the first row is used, so any further rows are ignored.
                Return CInt(daLeggere.Rows(0)("VersionePrimaLogin"))
            Else
                Return CInt(daLeggere.Rows(0)("Versione"))
            End If
        Catch ex As Exception
            CreateDatabaseVersionInfo()
            Return 1
        End Try
    End Function

    Public Shared Sub CreateDatabaseVersionInfo()
        Dim write As String
        ' Enterprise configuration uses bigint columns with plain names, while the other branch
        ' uses backtick-quoted INTEGER columns.
        If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then
            write = "CREATE TABLE  DatabaseInfo ("
            write &= " Versione bigint, "
            write &= " VersionePrimaLogin bigint "
            write &= " )"
            DB.ExecQry(write)


            ' Seeds both versions at 1, the same value GetDatabaseVersionInfo returns after
            ' creating the table.
            write = " INSERT INTO  DatabaseInfo (Versione,VersionePrimaLogin)  VALUES (1,1) "
            DB.ExecQry(write)
        Else
            write = "CREATE TABLE `DatabaseInfo`("
            write &= " `Versione` INTEGER, "
            write &= " `VersionePrimaLogin` INTEGER "
            write &= " )"
            DB.ExecQry(write)


            write = " INSERT INTO DatabaseInfo(Versione,VersionePrimaLogin)  VALUES (1,1) "
            DB.ExecQry(write)
        End If
    End Sub

#End Region

End Class
