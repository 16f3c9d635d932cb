' Stand-in for the maker's Orm library (Orm.Data.OrmDb). The program's Access database stands here as
' a SQLite file at DatabaseName: the program's Access SQL is run as Access would run it (& joins
' text, IIf, IsNumeric, CLng, CStr and Mid work, a numeric IIf result compared with a text literal is
' compared as a Variant), and the helper functions return SQL text of that same dialect.
Imports System.Data.Common
Imports System.Globalization
Imports System.Text
Imports Microsoft.Data.Sqlite

Namespace Orm.Data

    Public Class OrmDb

        Public Enum SqlDialect
            MSAccess
        End Enum

        Public Property SelctedSQLDialect As SqlDialect
        Public Property DatabaseName As String
        Public Property Password As String

        ''' <summary>ODBC connection string for the same file (driver SQLite3 of libsqliteodbc).</summary>
        Public ReadOnly Property ConnectionString As String
            Get
                Return "Driver=SQLite3;Database=" & DatabaseName & ";"
            End Get
        End Property

        Shared Sub New()
            SQLitePCL.Batteries_V2.Init()
        End Sub

        Public Function GetNewConnection() As DbConnection
            Dim cn As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = DatabaseName, .Mode = SqliteOpenMode.ReadWrite}.ToString)
            cn.Open()
            cn.CreateFunction("IIf", Function(c As Object, a As Object, b As Object) If(Vero(c), a, b), True)
            cn.CreateFunction("IsNumeric", Function(v As Object) If(Numero(v).HasValue, -1L, 0L), True)
            cn.CreateFunction("CLng", Function(v As Object) If(Numero(v).HasValue, CObj(CLng(Math.Round(Numero(v).Value, MidpointRounding.ToEven))), DBNull.Value), True)
            ' This stub always writes a Double with a point as the decimal separator, because it
            ' uses the invariant culture. Access's CStr follows the regional settings, so 1.5
            ' becomes 1,5 under an Italian locale.
            cn.CreateFunction("CStr", Function(v As Object) If(TypeOf v Is Double, CType(v, Double).ToString(CultureInfo.InvariantCulture), v?.ToString), True)
            cn.CreateFunction("Mid", Function(s As String, inizio As Long, lunghezza As Long) If(s Is Nothing, Nothing, Mid(s, CInt(inizio), CInt(lunghezza))), True)
            cn.CreateFunction("AccCmp", Function(a As Object, b As Object) Confronta(a, b), True)
            Return cn
        End Function

        Public Sub ExecQry(ByVal sql As String)
            ExecQry(sql, Nothing, Nothing, Nothing)
        End Sub

        Public Sub ExecQry(ByVal sql As String, ByRef table As DataTable)
            If table Is Nothing Then table = New DataTable
            ExecQry(sql, table, Nothing, Nothing)
        End Sub

        Public Sub ExecQry(ByVal sql As String, ByVal connection As DbConnection, ByVal transaction As DbTransaction)
            ExecQry(sql, Nothing, connection, transaction)
        End Sub

        ''' <summary>Runs the statement; a given table is emptied and refilled with the result.</summary>
        Public Sub ExecQry(ByVal sql As String, ByRef table As DataTable, ByVal connection As DbConnection, ByVal transaction As DbTransaction)
            Dim cn As DbConnection = If(connection, GetNewConnection())
            Try
                Using cmd As DbCommand = cn.CreateCommand
                    cmd.CommandText = Traduci(sql)
                    cmd.Transaction = transaction
                    If table Is Nothing AndAlso Not sql.TrimStart.StartsWith("SELECT", StringComparison.OrdinalIgnoreCase) Then
                        cmd.ExecuteNonQuery()
                        Return
                    End If
                    If table Is Nothing Then table = New DataTable
                    Using reader As DbDataReader = cmd.ExecuteReader
                        Carica(reader, table)
                    End Using
                End Using
            Finally
                If connection Is Nothing Then cn.Dispose()
            End Try
        End Sub

        ''' <summary>Loads the rows: a column holding numbers and text becomes text, DATE columns become dates.</summary>
        Private Shared Sub Carica(reader As DbDataReader, table As DataTable)
            table.Reset()
            Dim dichiarati(reader.FieldCount - 1) As String
            For i As Integer = 0 To reader.FieldCount - 1
                Try
                    dichiarati(i) = reader.GetDataTypeName(i).ToUpperInvariant
                Catch ex As InvalidOperationException
                    dichiarati(i) = ""
                End Try
            Next
            Dim righe As New List(Of Object())
            While reader.Read
                Dim valori(reader.FieldCount - 1) As Object
                reader.GetValues(valori)
                righe.Add(valori)
            End While
            For i As Integer = 0 To reader.FieldCount - 1
                Dim dichiarato As String = dichiarati(i)
                Dim colonna As Integer = i
                Dim tipi = righe.Select(Function(r) r(colonna)).Where(Function(v) v IsNot DBNull.Value).Select(Function(v) v.GetType).Distinct.ToList
                Dim tipo As Type = GetType(String)
                If dichiarato.Contains("DATE") OrElse dichiarato.Contains("TIME") Then
                    tipo = GetType(DateTime)
                ElseIf tipi.Count = 1 Then
                    tipo = tipi(0)
                ElseIf tipi.Count = 2 AndAlso tipi.Contains(GetType(Long)) AndAlso tipi.Contains(GetType(Double)) Then
                    tipo = GetType(Double)
                ElseIf tipi.Count = 0 AndAlso dichiarato.Contains("INT") Then
                    tipo = GetType(Long)
                ElseIf tipi.Count = 0 AndAlso (dichiarato.Contains("REAL") OrElse dichiarato.Contains("DOUB") OrElse dichiarato.Contains("DEC")) Then
                    tipo = GetType(Double)
                End If
                ' SQLite names a column of a rewritten join "name:n"; Access gives the plain name.
                Dim base As String = Text.RegularExpressions.Regex.Replace(reader.GetName(i), ":\d+$", "")
                Dim nome As String = base
                Dim n As Integer = 1
                While table.Columns.Contains(nome)
                    n += 1
                    nome = base & n
                End While
                table.Columns.Add(nome, tipo)
            Next
            table.BeginLoadData()
            For Each valori As Object() In righe
                For i As Integer = 0 To valori.Length - 1
                    If valori(i) IsNot DBNull.Value Then valori(i) = Convert.ChangeType(valori(i), table.Columns(i).DataType, CultureInfo.InvariantCulture)
                Next
                table.Rows.Add(valori)
            Next
            table.EndLoadData()
            table.AcceptChanges()
        End Sub

        ''' <summary>
        ''' Access SQL to SQLite: &amp; outside literals becomes ||, and an IIf(...) followed by = or &lt;&gt; and a text
        ''' literal is compared through AccCmp, as Access compares a Variant with text.
        ''' </summary>
        Public Shared Function Traduci(sql As String) As String
            Dim sb As New StringBuilder
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                ' Only a single quote starts a literal here. Access SQL also takes text in double
                ' quotes and names in square brackets, so an & inside those is still rewritten to
                ' || by this stub.
                If c = "'"c Then
                    Dim fine As Integer = FineLetterale(sql, i)
                    sb.Append(sql, i, fine - i)
                    i = fine
                ElseIf c = "&"c Then
                    ' In SQLite, || gives NULL when either side is Null. In Access, & treats a
                    ' Null side as empty text: 'a' & NULL gives 'a' in Access but NULL through
                    ' this stub.
                    sb.Append("||")
                    i += 1
                ElseIf String.Compare(sql, i, "IIf(", 0, 4, StringComparison.OrdinalIgnoreCase) = 0 AndAlso (i = 0 OrElse Not (Char.IsLetterOrDigit(sql(i - 1)) OrElse sql(i - 1) = "_"c)) Then
                    Dim chiusa As Integer = Chiusura(sql, i + 3)
                    Dim chiamata As String = "IIf(" & Traduci(sql.Substring(i + 4, chiusa - i - 4)) & ")"
                    Dim j As Integer = chiusa + 1
                    While j < sql.Length AndAlso sql(j) = " "c
                        j += 1
                    End While
                    Dim op As String = If(j + 1 < sql.Length AndAlso sql.Substring(j, 2) = "<>", "<>", If(j < sql.Length AndAlso sql(j) = "="c, "=", Nothing))
                    Dim k As Integer = j + If(op Is Nothing, 0, op.Length)
                    While op IsNot Nothing AndAlso k < sql.Length AndAlso sql(k) = " "c
                        k += 1
                    End While
                    If op IsNot Nothing AndAlso k < sql.Length AndAlso sql(k) = "'"c Then
                        Dim fine As Integer = FineLetterale(sql, k)
                        sb.Append("(AccCmp(" & chiamata & "," & sql.Substring(k, fine - k) & ")" & op & "0)")
                        i = fine
                    Else
                        sb.Append(chiamata)
                        i = chiusa + 1
                    End If
                Else
                    sb.Append(c)
                    i += 1
                End If
            End While
            Return sb.ToString
        End Function

        Private Shared Function FineLetterale(sql As String, inizio As Integer) As Integer
            Dim i As Integer = inizio + 1
            While i < sql.Length
                If sql(i) = "'"c Then
                    If i + 1 < sql.Length AndAlso sql(i + 1) = "'"c Then
                        i += 2
                        Continue While
                    End If
                    Return i + 1
                End If
                i += 1
            End While
            Return sql.Length
        End Function

        Private Shared Function Chiusura(sql As String, aperta As Integer) As Integer
            Dim livello As Integer = 0
            Dim i As Integer = aperta
            While i < sql.Length
                If sql(i) = "'"c Then
                    i = FineLetterale(sql, i)
                    Continue While
                End If
                If sql(i) = "("c Then livello += 1
                If sql(i) = ")"c Then
                    livello -= 1
                    If livello = 0 Then Return i
                End If
                i += 1
            End While
            Throw New ArgumentException("Parentesi non chiusa: " & sql)
        End Function

        Private Shared Function Numero(v As Object) As Double?
            If v Is Nothing OrElse v Is DBNull.Value Then Return Nothing
            If TypeOf v Is Long OrElse TypeOf v Is Double Then Return Convert.ToDouble(v)
            Dim d As Double
            If Double.TryParse(v.ToString.Trim, NumberStyles.Float, CultureInfo.InvariantCulture, d) AndAlso v.ToString.Trim <> "" Then Return d
            Return Nothing
        End Function

        Private Shared Function Vero(v As Object) As Boolean
            Dim n As Double? = Numero(v)
            Return n.HasValue AndAlso n.Value <> 0
        End Function

        ''' <summary>Variant comparison: numbers as numbers (text that holds a number too), else text ignoring case.</summary>
        Private Shared Function Confronta(a As Object, b As Object) As Object
            If a Is Nothing OrElse a Is DBNull.Value OrElse b Is Nothing OrElse b Is DBNull.Value Then Return DBNull.Value
            If (TypeOf a Is Long OrElse TypeOf a Is Double OrElse TypeOf b Is Long OrElse TypeOf b Is Double) AndAlso Numero(a).HasValue AndAlso Numero(b).HasValue Then
                Return CLng(Math.Sign(Numero(a).Value - Numero(b).Value))
            End If
            Return CLng(Math.Sign(String.Compare(a.ToString, b.ToString, StringComparison.CurrentCultureIgnoreCase)))
        End Function

        ''' <summary>The next free id of the column, as text.</summary>
        Public Function ProssimoID(ByVal campo As String, ByVal tabella As String, Optional ByVal connection As DbConnection = Nothing, Optional ByVal transaction As DbTransaction = Nothing) As String
            Dim dt As DataTable = Nothing
            ExecQry("SELECT MAX(" & campo & ") FROM " & tabella, dt, connection, transaction)
            If dt.Rows(0)(0) Is DBNull.Value Then Return "1"
            Return (CLng(dt.Rows(0)(0)) + 1).ToString
        End Function

        Public Function fStr(ByVal valore As Object) As String
            If valore Is Nothing OrElse valore Is DBNull.Value Then Return "NULL"
            Return "'" & valore.ToString.Replace("'", "''") & "'"
        End Function

        Public Function fNum(ByVal valore As Object) As String
            If valore Is Nothing OrElse valore Is DBNull.Value OrElse valore.ToString.Trim = "" Then Return "NULL"
            Dim d As Double
            If Double.TryParse(valore.ToString.Trim.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d.ToString(CultureInfo.InvariantCulture)
            Return valore.ToString
        End Function

        Public Function fDbl(ByVal valore As Object) As String
            Return fNum(valore)
        End Function

        Public Function fBool(ByVal valore As Object) As String
            If valore Is Nothing OrElse valore Is DBNull.Value OrElse valore.ToString.Trim = "" Then Return "NULL"
            Return If(valore.ToString.Trim.ToUpperInvariant = "TRUE" OrElse Vero(valore), "-1", "0")
        End Function

        ''' <summary>A date as the callers write it (dd/mm/yyyy, or the current culture's form) stored as yyyy-mm-dd.</summary>
        Public Function fDate(ByVal valore As Object) As String
            If valore Is Nothing OrElse valore Is DBNull.Value OrElse valore.ToString.Trim = "" Then Return "NULL"
            Dim data As DateTime
            If TypeOf valore Is DateTime Then
                data = CType(valore, DateTime)
            ElseIf Not DateTime.TryParseExact(valore.ToString.Trim, {"dd/MM/yyyy", "d/M/yyyy", "dd/MM/yyyy HH:mm:ss", "d/M/yyyy H:mm:ss"}, CultureInfo.InvariantCulture, DateTimeStyles.None, data) Then
                data = DateTime.Parse(valore.ToString, CultureInfo.CurrentCulture)
            End If
            Return "'" & data.ToString(If(data.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), CultureInfo.InvariantCulture) & "'"
        End Function

        Public Function fDateCmp(ByVal valore As Object) As String
            Return fDate(valore)
        End Function

        Public Function fCnLng(ByVal espressione As String) As String
            Return "CLng(" & espressione & ")"
        End Function

        Public Function fCnStr(ByVal espressione As String) As String
            Return "CStr(" & espressione & ")"
        End Function

        Public Function IIf(ByVal condizione As String, ByVal seVero As String, ByVal seFalso As String) As String
            Return "IIf(" & condizione & "," & seVero & "," & seFalso & ")"
        End Function

        Public Function IsNumeric(ByVal espressione As String) As String
            Return "IsNumeric(" & espressione & ")"
        End Function

        ''' <summary>The value, or the replacement when it is Null (and, with vuotoComeNull, when it is empty text).</summary>
        Public Function ValueIfNull(ByVal espressione As String, ByVal sostituto As String, ByVal vuotoComeNull As Boolean) As String
            Return IIf(espressione & " IS NULL" & If(vuotoComeNull, " OR " & espressione & "=''", ""), sostituto, espressione)
        End Function

        Public Function ValueIfValue(ByVal espressione As String, ByVal valore As String, ByVal sostituto As String) As String
            Return IIf(espressione & "=" & valore, sostituto, espressione)
        End Function

        ''' <summary>An IN list of the table's first column: (v1,v2,...), quoted as text when richiesto.</summary>
        Public Function JoinResults(ByVal table As DataTable, ByVal testo As Boolean) As String
            If table Is Nothing OrElse table.Rows.Count = 0 Then Return "(NULL)"
            Return "(" & String.Join(",", table.Rows.Cast(Of DataRow).Select(Function(r) If(testo, fStr(r(0)), fNum(r(0))))) & ")"
        End Function

        ''' <summary>Text held as ddmmyyyy shown as dd/mm/yyyy.</summary>
        Public Function FormatDateDDMMYYYY(ByVal campo As String) As String
            Return "Mid(" & campo & ",1,2) & '/' & Mid(" & campo & ",3,2) & '/' & Mid(" & campo & ",5,4)"
        End Function

        Public Function Concat(ByVal ParamArray parti As String()) As String
            Return String.Join(" & ", parti)
        End Function

    End Class

End Namespace
