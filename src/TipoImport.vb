''' <summary>
''' Queries the ID and description of every row in DatiTipoImport and returns the DataTable variable
''' passed to DB.ExecQry.
''' </summary>
Public Class TipoImport

    Public Function Cerca()
        Dim Sql As String
        Dim Dt As DataTable = Nothing

        Sql = " SELECT IDTipoImport,DescrizioneTipoImport FROM DatiTipoImport "


        DB.ExecQry(Sql, Dt, Nothing, Nothing)
        Cerca = Dt

    End Function

End Class
