Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

Public Class TaresImport

    ''' <summary>
    ''' Ok means the file can be imported, Importato that a matching import exists,
    ''' FileNonImportabile that the file could not be read or checked.
    ''' </summary>
    Public Enum StatoControllo
        Ok = 0
        Importato = 1
        FileNonImportabile = 2
    End Enum

    ''' <summary>
    ''' Looks for an earlier import matching the first DatiRichiesta row (start date, file number,
    ''' total files) and the first DatiOut row (Comune); IDImport is set only on a match.
    ''' </summary>
    Public Shared Function ControllaFile(ByRef IDImport As String, _
                                         ByVal filename As String, _
                                         ByRef messErrore As String) As StatoControllo

        Try
            Dim dscFromXml As New DataSet
            dscFromXml.ReadXmlSchema(IO.Path.GetDirectoryName(Assembly.GetEntryAssembly.Location) & "\Schema\TARSU_TARES_2013.XSD")
            ' Constraints are off so data breaking keys declared in the schema still loads.
            dscFromXml.EnforceConstraints = False
            dscFromXml.ReadXml((filename))

            Dim sql As String
            Dim dtbDatiExport As New DataTable

            ' Only imports of type 2 count, the value EseguiImport writes as its last step, so a
            ' partly failed import is not reported as imported.
            sql = " SELECT DatiRichiesta.IDImport " _
                & " FROM DatiOut " _
                & " INNER JOIN DatiRichiesta ON DatiOut.IDImport = DatiRichiesta.IDImport " _
                & " WHERE DatiRichiesta.DataIniziale= " & Dichiarazioni.DB.fDateCmp(dscFromXml.Tables("DatiRichiesta").Rows(0)("DataIniziale").ToString) _
                & " AND DatiRichiesta.N_File=" & Dichiarazioni.DB.fNum(dscFromXml.Tables("DatiRichiesta").Rows(0)("N_File").ToString) _
                & " AND DatiRichiesta.N_File_Tot=" & Dichiarazioni.DB.fNum(dscFromXml.Tables("DatiRichiesta").Rows(0)("N_File_Tot").ToString) _
                & " AND DatiOut.Comune=" & Dichiarazioni.DB.fStr(dscFromXml.Tables("DatiOut").Rows(0)("Comune").ToString) _
                & " AND DatiRichiesta.fIDTipoImport=2"

            Dichiarazioni.DB.ExecQry(sql, dtbDatiExport)

            If dtbDatiExport.Rows.Count > 0 Then
                IDImport = dtbDatiExport.Rows(0)("IDImport").ToString
                Return StatoControllo.Importato
            Else
                Return StatoControllo.Ok
            End If

        Catch ex As Exception
            ' Any failure, such as a missing schema, table or row, ends here with the message
            ' returned through messErrore.
            messErrore = ex.Message
            Return StatoControllo.FileNonImportabile
        End Try
    End Function

    ''' <summary>
    ''' Copies every XML table into the same-named database table, row by row over one ODBC
    ''' connection, tagging each row with a new IDImport.
    ''' </summary>
    Public Shared Sub EseguiImport(ByVal nomeFile As String)

        Dim dscFromXml As New DataSet
        dscFromXml.ReadXmlSchema(IO.Path.GetDirectoryName(Assembly.GetEntryAssembly.Location) & "\Schema\TARSU_TARES_2013.XSD")
        dscFromXml.EnforceConstraints = False
        ' IgnoreSchema keeps the structure read from the XSD, so only its tables and columns are
        ' filled.
        dscFromXml.ReadXml(nomeFile, XmlReadMode.IgnoreSchema)

        Dim Tabella As DataTable
        Dim sql As String
        Dim IDImport As String = Dichiarazioni.DB.ProssimoID("IDImport", "DatiRichiesta")

        Dim connessione As Odbc.OdbcConnection
        connessione = New Odbc.OdbcConnection(Dichiarazioni.DB.ConnectionString)
        connessione.Open()
        Dim cmd As New Odbc.OdbcCommand
        cmd.Connection = connessione

        Dim DtRw As DataRow
        Dim Dtcl As DataColumn
        Dim DatiAggiuntivi As String

        For Each Tabella In dscFromXml.Tables
            ' The column part of the INSERT is built once per table and reused for every row.
            sql = "INSERT INTO " & Tabella.TableName & "(IDImport"

            For Each Dtcl In Tabella.Columns

                sql &= "," & Dtcl.ColumnName
            Next

            sql &= ") VALUES(" & Dichiarazioni.DB.fNum(IDImport)

            For Each DtRw In Tabella.Rows
                DatiAggiuntivi = ""
                For Each Dtcl In Tabella.Columns

                    ' Prefixing keeps XML-local ids apart across imports: IDImport 12 with value 3
                    ' gives 12-3, stored as text.
                    If Dtcl.ColumnName.EndsWith("_Id") Then

                        DatiAggiuntivi &= "," & Dichiarazioni.DB.fStr(IDImport & "-" & DtRw(Dtcl.ColumnName).ToString)

                    ElseIf (Dtcl.DataType.ToString = "System.Boolean") Then
                        DatiAggiuntivi &= "," & Dichiarazioni.DB.fBool(DtRw(Dtcl.ColumnName).ToString)

                    ElseIf (Dtcl.DataType.ToString = "System.Int32") Then

                        DatiAggiuntivi &= "," & Dichiarazioni.DB.fNum(DtRw(Dtcl.ColumnName).ToString)

                    ElseIf (Dtcl.DataType.ToString = "System.String") Then

                        DatiAggiuntivi &= "," & Dichiarazioni.DB.fStr(DtRw(Dtcl.ColumnName).ToString)


                    ElseIf (Dtcl.DataType.ToString = "System.DateTime") Then

                        DatiAggiuntivi &= "," & Dichiarazioni.DB.fDate(DtRw(Dtcl.ColumnName).ToString)

                    ElseIf (Dtcl.DataType.ToString = "System.UInt64") Then

                        DatiAggiuntivi &= "," & Dichiarazioni.DB.fNum(DtRw(Dtcl.ColumnName).ToString)

                    ElseIf (Dtcl.DataType.ToString = "System.Char") Then

                        DatiAggiuntivi &= "," & Dichiarazioni.DB.fStr(DtRw(Dtcl.ColumnName).ToString)

                    ElseIf (Dtcl.DataType.ToString = "System.Int64") Then

                        DatiAggiuntivi &= "," & Dichiarazioni.DB.fNum(DtRw(Dtcl.ColumnName).ToString)

                    ElseIf (Dtcl.DataType.ToString = "System.Decimal") Then

                        DatiAggiuntivi &= "," & Dichiarazioni.DB.fDbl(DtRw(Dtcl.ColumnName).ToString)
                    Else
                        ' An unhandled column type only shows its type name, and no value is added
                        ' for it.
                        MessageBox.Show(Dtcl.DataType.ToString)

                    End If
                Next


                DatiAggiuntivi &= ")"
                cmd.CommandText = sql & DatiAggiuntivi

                ' Rows are sent one at a time without a transaction, so rows inserted before a
                ' failure remain; the connection is closed before the error is passed on.
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    connessione.Close()
                    Throw ex
                End Try

            Next
        Next


        ' No WHERE clause, so the flags are reset to N on every row of these tables.
        cmd.CommandText = "UPDATE Identificativo SET IncrociaPlanimetria='N',IncrociaDocfa='N'"
        cmd.ExecuteNonQuery()

        cmd.CommandText = "UPDATE Sincronizzazione SET CatastoPlanimetrieSincronizzati='N',CatastoDocfaSincronizzati='N' "
        cmd.ExecuteNonQuery()

        cmd.CommandText = "UPDATE DatiRichiesta SET fIDTipoImport=2 WHERE IDImport=" & Dichiarazioni.DB.fNum(IDImport)
        cmd.ExecuteNonQuery()
        connessione.Close()

    End Sub
End Class
