Imports Microsoft.Data.Sqlite

''' <summary>
''' Each test runs behind the licence check, as the program does after it: a fresh database made from
''' src/Database/LeggiDatiTares.sql, a settings file of the LicenseManager stand-in pointing at it, and
''' the connections set up by Dichiarazioni.
''' </summary>
Public Class Ambiente
    Implements IDisposable

    Public ReadOnly Property Cartella As String = Path.Combine(Path.GetTempPath(), "ldt_" & Guid.NewGuid.ToString("N"))
    Public ReadOnly Property Database As String
    Public Shared ReadOnly Property Dati As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")

    ''' <summary>
    ''' The program finds its Schema, Temp and Tools folders beside the entry assembly. xunit runs the
    ''' tests in an AppDomain of its own, which has none: running this assembly's empty Main there makes
    ''' it the entry assembly, in the output folder that holds those files.
    ''' </summary>
    Public Shared Sub Main()
    End Sub

    Public Sub New(ParamArray impostazioni As String())
        If Reflection.Assembly.GetEntryAssembly() Is Nothing Then AppDomain.CurrentDomain.ExecuteAssembly(GetType(Ambiente).Assembly.Location)
        Directory.CreateDirectory(Cartella)
        Database = NuovoDatabase("LeggiDatiTares.db")
        Dim righe As New List(Of String) From {"NomeDatabase=LeggiDatiTares.db", "PathFile=File", "Ente=Comune di Prova", "CartellaLink=Link"}
        righe.AddRange(impostazioni)
        File.WriteAllLines(Path.Combine(Cartella, "LicenseManager.config"), righe)
        LicenseManager.Impostazioni.Percorso = Path.Combine(Cartella, "LicenseManager.config")
        LicenseManager.ProductConfiguration.Init()
        Dichiarazioni.InizializzaConnessioneDatabase()
        Dichiarazioni.InizializzaConnessioneDatabaseProdotti()
    End Sub

    Public Function NuovoDatabase(nome As String, Optional schema As String = "LeggiDatiTares.sql") As String
        Dim file As String = Path.Combine(Cartella, nome)
        Using cn As New SqliteConnection("Data Source=" & file)
            cn.Open()
            Using cmd = cn.CreateCommand
                cmd.CommandText = IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", schema))
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Return file
    End Function

    Public Function Valore(sql As String) As Object
        Dim dt As DataTable = Nothing
        Dichiarazioni.DB.ExecQry(sql, dt)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        SqliteConnection.ClearAllPools()
        Try
            Directory.Delete(Cartella, True)
        Catch ex As IOException
        End Try
    End Sub

End Class
