Imports System.Data.OleDb
Imports System.Data.Common
Imports System.IO
Imports System.Xml.Serialization
Imports System.Reflection
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Data.Odbc
Imports System.Threading.Thread
Imports System.Security.Cryptography

Public Class TarsuImport

    ''' <summary>
    ''' Outcomes reported by ControllaFile.
    ''' </summary>
    Enum StatoControllo
        Ok = 0
        Importato = 1
        FileNonImportabile = 2

    End Enum

    ''' <summary>
    ''' IDImport is set only on Importato, to the earlier import's ID. messErrore is set only on
    ''' FileNonImportabile, with the exception text. Any failure lands in the Catch, such as a
    ''' missing schema, unreadable XML, or a file with no DatiRichiesta or DatiOut row.
    ''' </summary>
    Public Shared Function ControllaFile(ByRef IDImport As String, filename As String, ByRef messErrore As String) As StatoControllo
        '
        'restituisce Ok se il file è importabile, Importato se è già stato importato,
        'FileNonImportabile se il file non può essere letto
        '

        Try
            Dim Dst As New DataSet
            Dim Sql As String
            Dim dt As New DataTable
            ' The XSD beside the running executable fixes the tables and column types.
            ' IgnoreSchema then skips any inline schema in the file and drops data that does not
            ' fit.
            Dst.ReadXmlSchema(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Schema\TARSU.XSD")
            ' Constraints are off so rows still load when keys or relations defined in the schema
            ' are not met.
            Dst.EnforceConstraints = False
            Dst.ReadXml(filename, XmlReadMode.IgnoreSchema)

            '
            ' Controllo file : 
            ' niente duplicato del file con le stesse Date, N_File e N_File_Tot e Comune
            '
            Sql = " SELECT DatiRichiesta.IDImport " & _
               " FROM DatiOut " & _
               " INNER JOIN DatiRichiesta ON DatiOut.IDImport = DatiRichiesta.IDImport " & _
               " WHERE DatiRichiesta.DataIniziale= " & DB.fDateCmp(Dst.Tables("DatiRichiesta").Rows(0)("DataIniziale").ToString) & _
               " AND DatiRichiesta.N_File=" & DB.fNum(Dst.Tables("DatiRichiesta").Rows(0)("N_File").ToString) & _
               " AND DatiRichiesta.N_File_Tot=" & DB.fNum(Dst.Tables("DatiRichiesta").Rows(0)("N_File_Tot").ToString) & _
               " AND DatiOut.Comune=" & DB.fStr(Dst.Tables("DatiOut").Rows(0)("Comune").ToString) & _
               " AND DatiRichiesta.fIDTipoImport=1"


            ' Only row 0 of DatiRichiesta and of DatiOut is compared, and only against earlier
            ' imports of type 1. Because of the inner join, an earlier import counts only if it
            ' has a DatiOut row.
            DB.ExecQry(Sql, dt, Nothing, Nothing)
            If dt.Rows.Count > 0 Then
                ' If several earlier imports match, the first row returned supplies the ID.
                IDImport = dt.Rows(0)("IDImport").ToString
                Return StatoControllo.Importato
            End If

            Return StatoControllo.Ok
        Catch ex As Exception
            messErrore = ex.Message
            Return StatoControllo.FileNonImportabile
        End Try


    End Function

    ''' <summary>
    ''' Copies every table and row of the file into the database table of the same name under one
    ''' new IDImport, then resets the cross-check flags and marks the import as type 1. No duplicate
    ''' check is done here.
    ''' </summary>
    Public Shared Sub EseguiImport(ByVal nomeFile As String)

        Dim Dst As New DataSet
        Dst.ReadXmlSchema(Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Schema\TARSU.XSD")
        Dst.EnforceConstraints = False
        Dst.ReadXml(nomeFile, XmlReadMode.IgnoreSchema)

        Dim nuovoIDImport As String
        Dim SqlIns As String
        Dim Campi As String
        Dim cn As OdbcConnection
        Dim cm As OdbcCommand


        ' The ID is taken once before any insert, and every row of every table carries it.
        nuovoIDImport = DB.ProssimoID("IDImport", "DatiRichiesta", Nothing, Nothing)
        ' Statements run one by one on this single connection and command, so if one insert fails,
        ' the rows already inserted stay.
        cn = New OdbcConnection(CStr(DB.ConnectionString))
        cn.Open()
        cm = New OdbcCommand
        cm.Connection = cn

        For Each dt As DataTable In Dst.Tables
            ' For example, a table DatiOut with columns A and B gives the prefix "INSERT INTO
            ' DatiOut(IDImport,A,B) VALUES(" followed by the ID. Each row then appends its own
            ' values and the closing parenthesis.
            SqlIns = "INSERT INTO " & dt.TableName & "(IDImport"
            For Each dc As DataColumn In dt.Columns
                SqlIns &= "," & dc.ColumnName
            Next
            SqlIns &= ") VALUES(" & DB.fNum(nuovoIDImport)

            For Each dr As DataRow In dt.Rows
                Campi = ""
                For Each dc As DataColumn In dt.Columns
                    ' Values of columns ending in _Id are stored as text with the new IDImport in
                    ' front. For example, 0 in import 57 becomes '57-0', which keeps it apart from
                    ' the same value in other imports.
                    If dc.ColumnName.EndsWith("_Id") Then
                        Campi &= "," & DB.fStr(nuovoIDImport & "-" & dr(dc.ColumnName).ToString)
                    Else
                        ' The formatter is chosen by full type name: Int32, Int64 and UInt64 go
                        ' through fNum, Char is treated as a string, and Decimal goes through
                        ' fDbl.
                        If dc.DataType.ToString = "System.Boolean" Then
                            Campi &= "," & DB.fBool(dr(dc.ColumnName).ToString)
                        ElseIf dc.DataType.ToString = "System.Int32" Then
                            Campi &= "," & DB.fNum(dr(dc.ColumnName).ToString)
                        ElseIf dc.DataType.ToString = "System.String" Then
                            Campi &= "," & DB.fStr(dr(dc.ColumnName).ToString)
                        ElseIf dc.DataType.ToString = "System.DateTime" Then
                            Campi &= "," & DB.fDate(dr(dc.ColumnName).ToString)
                        ElseIf dc.DataType.ToString = "System.UInt64" Then
                            Campi &= "," & DB.fNum(dr(dc.ColumnName).ToString)
                        ElseIf dc.DataType.ToString = "System.Char" Then
                            Campi &= "," & DB.fStr(dr(dc.ColumnName).ToString)
                        ElseIf dc.DataType.ToString = "System.Int64" Then
                            Campi &= "," & DB.fNum(dr(dc.ColumnName).ToString)
                        ElseIf dc.DataType.ToString = "System.Decimal" Then
                            Campi &= "," & DB.fDbl(dr(dc.ColumnName).ToString)

                        Else
                            ' For any other type, only the type name is shown and no value is
                            ' appended for that column.
                            MessageBox.Show(dc.DataType.ToString)
                        End If


                    End If
                Next
                Campi &= ")"

                ' Each row runs as its own INSERT statement.
                cm.CommandText = SqlIns & Campi
                Try
                    cm.ExecuteNonQuery()
                Catch ex As Exception
                    cn.Close()
                    Throw ex
                End Try
            Next
        Next

        ' Sblocco incrocio esterno
        cm.CommandText = "UPDATE Identificativo SET IncrociaPlanimetria='N',IncrociaDocfa='N'"
        ' These updates have no WHERE clause, so they reset the flags on every row of
        ' Identificativo and of Sincronizzazione.
        cm.ExecuteNonQuery()
        cm.CommandText = "UPDATE Sincronizzazione SET CatastoPlanimetrieSincronizzati='N',CatastoDocfaSincronizzati='N' "
        cm.ExecuteNonQuery()

        ' imposto il fIDTipoImport a 1 cioè tarsu
        cm.CommandText = "UPDATE DatiRichiesta SET fIDTipoImport=1 WHERE IDImport=" & DB.fNum(nuovoIDImport)
        ' ControllaFile matches on this value, so a later check of the same file finds this
        ' import.
        cm.ExecuteNonQuery()

        cn.Close()

    End Sub


End Class
