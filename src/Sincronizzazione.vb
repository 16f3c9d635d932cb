' Reports whether the Sincronizzazione table flags cadastral floor plans or DOCFA data as
' synchronised, by looking for a row marked 'S'.
Imports Dichiarazioni
Public Class Sincronizzazione

    Public Shared Function DatiMetriciPlanimetrieSincronizzati() As Boolean

        Dim sql As String
        Dim DT As New DataTable
        sql = " SELECT * FROM Sincronizzazione WHERE CatastoPlanimetrieSincronizzati='S'"

        DB.ExecQry(sql, DT)

        ' True when at least one row carries the flag.
        Return (DT.Rows.Count > 0)

    End Function

    Public Shared Function DatiMetriciDocfaSincronizzati() As Boolean

        Dim sql As String
        Dim DT As New DataTable
        sql = " SELECT * FROM Sincronizzazione WHERE CatastoDocfaSincronizzati='S'"

        DB.ExecQry(sql, DT)

        Return (DT.Rows.Count > 0)

    End Function

End Class
