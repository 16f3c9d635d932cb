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
        finestre.Clear()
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

    ''' <summary>Every modal window opened during Rispondi, in order: message boxes by their text, the others by their title.</summary>
    Public Shared ReadOnly finestre As New List(Of String)

    Public Shared ReadOnly Ok As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.OK
    Public Shared ReadOnly Si As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.Yes
    Public Shared ReadOnly Annulla As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.Cancel

    ''' <summary>
    ''' Runs azione while a timer answers the modal windows that it opens, message boxes included: each new one goes
    ''' to the next of risposte (Annulla when none is left), run after the tick so that it may open windows of its own.
    ''' Mono's message box keeps its text in the private field msgbox_text. All windows are closed at the end.
    ''' </summary>
    Public Shared Sub Rispondi(azione As Action, ParamArray risposte As Action(Of Form)())
        Dim coda As New Queue(Of Action(Of Form))(risposte), viste As New HashSet(Of Form)
        Using tmr As New Timer With {.Interval = 50}
            AddHandler tmr.Tick, Sub()
                                     For Each frm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible AndAlso viste.Add(f)).ToList
                                         Dim testo = frm.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                         finestre.Add(If(testo Is Nothing, frm.Text, CStr(testo.GetValue(frm))))
                                         frm.BeginInvoke(If(coda.Count > 0, coda.Dequeue, Annulla), frm)
                                     Next
                                 End Sub
            tmr.Start()
            Try
                azione()
            Finally
                For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
                    frm.Dispose()
                Next
            End Try
        End Using
    End Sub

    ''' <summary>Pumps the messages, as the running program does, until condizione holds (10 seconds at most).</summary>
    Public Shared Sub Attendi(condizione As Func(Of Boolean))
        Dim limite As Date = Date.Now.AddSeconds(10)
        While Not condizione() AndAlso Date.Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(condizione())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SqliteConnection.ClearAllPools()
        Try
            Directory.Delete(Cartella, True)
        Catch ex As IOException
        End Try
    End Sub

End Class
