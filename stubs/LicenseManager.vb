' Stand-in for the maker's LicenseManager library (licence, product configuration, connections to the
' other products of the suite and the link between running products). It keeps its settings in one
' text file of key=value lines (see Impostazioni); the licence is never valid here.
Namespace LicenseManager

    ''' <summary>
    ''' The settings file: LICENSEMANAGER_CONFIG when set, else LicenseManager.config beside the exe.
    ''' Relative paths in it are taken from the file's own folder.
    ''' </summary>
    Public Class Impostazioni

        Public Shared Property Percorso As String = If(Environment.GetEnvironmentVariable("LICENSEMANAGER_CONFIG"),
            Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LicenseManager.config"))

        Public Shared Function LeggiTutti(chiave As String) As List(Of String)
            Dim valori As New List(Of String)
            If Not File.Exists(Percorso) Then Return valori
            For Each riga As String In File.ReadAllLines(Percorso)
                Dim pos As Integer = riga.IndexOf("="c)
                If pos > 0 AndAlso riga.Substring(0, pos).Trim.Equals(chiave, StringComparison.OrdinalIgnoreCase) Then valori.Add(riga.Substring(pos + 1).Trim)
            Next
            Return valori
        End Function

        Public Shared Function Leggi(chiave As String) As String
            Return LeggiTutti(chiave).FirstOrDefault
        End Function

        Public Shared Function LeggiPercorso(chiave As String) As String
            Dim valore As String = Leggi(chiave)
            If String.IsNullOrEmpty(valore) Then Return valore
            Return Path.GetFullPath(Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Percorso)), valore))
        End Function

        Public Shared Sub Scrivi(chiave As String, ParamArray valori As String())
            Dim righe As New List(Of String)
            If File.Exists(Percorso) Then righe.AddRange(File.ReadAllLines(Percorso).Where(Function(r) Not r.Split("="c)(0).Trim.Equals(chiave, StringComparison.OrdinalIgnoreCase)))
            righe.AddRange(valori.Where(Function(v) Not String.IsNullOrEmpty(v)).Select(Function(v) chiave & "=" & v))
            File.WriteAllLines(Percorso, righe)
        End Sub

    End Class

    Public Class ProductInfo

        Public Enum ProductType
            Docfa
            LeggiDatiDocfa
            Licenza
            GestionePiano
        End Enum

        Public Property Name As String
        Public Property DatabasePassword As String = ""

    End Class

    Public Class SerialInfo
        Public Property Comune As String
        Public Property ExpireDate As Date?
    End Class

    Public Class License

        Public Enum BundleType
            Nessuno
            AccertaTu
            GallarexEnterprise
        End Enum

        ''' <summary>No serial is valid here: the licence server of the stand-in always refuses.</summary>
        Public Shared Function Validate(idProdotto As Integer, mostraMessaggi As Boolean) As Boolean
            Return False
        End Function

        Public Shared ReadOnly Property CurrentProductInfo As New ProductInfo With {.Name = "LeggiDatiTARES"}

        ''' <summary>The licensee named by the settings (key Ente); with no valid serial there is no end date.</summary>
        Public Shared ReadOnly Property CurrentSerialInfo As SerialInfo
            Get
                Return New SerialInfo With {.Comune = Impostazioni.Leggi("Ente")}
            End Get
        End Property

        Public Shared Function GetLicenseType() As BundleType
            Return BundleType.Nessuno
        End Function

        Public Shared Sub CheckSubscription(notifica As Action(Of String, Boolean))
            notifica("Nessuna licenza valida per " & CurrentProductInfo.Name & ": inserire un nuovo seriale.", True)
        End Sub

    End Class

    Public Class ProductConfiguration

        Public Class LicenzaComune
            Public Property NomeComune As String
            Public Property NomeDataBase As String

            Public Sub Utilizza()
                Current.LicenzaUtilizzata = Me
                Current.NomeDatabase = NomeDataBase
            End Sub
        End Class

        Public Shared Property Current As ProductConfiguration

        Public Property NomeDatabase As String
        Public Property PathFile As String
        Public Property CatastoEnterprise As Boolean
        Public Property ElencoLicenzeComune As New List(Of LicenzaComune)
        Public Property LicenzaUtilizzata As LicenzaComune

        Shared Sub New()
            Init()
        End Sub

        ''' <summary>Reads the configuration again from the settings file. Licences are lines LicenzaComune=name|database.</summary>
        Public Shared Sub Init()
            Dim conf As New ProductConfiguration With {
                .NomeDatabase = Impostazioni.LeggiPercorso("NomeDatabase"),
                .PathFile = Impostazioni.LeggiPercorso("PathFile"),
                .CatastoEnterprise = String.Equals(Impostazioni.Leggi("CatastoEnterprise"), "True", StringComparison.OrdinalIgnoreCase)}
            Dim cartella As String = Path.GetDirectoryName(Path.GetFullPath(Impostazioni.Percorso))
            For Each licenza As String In Impostazioni.LeggiTutti("LicenzaComune")
                Dim parti As String() = licenza.Split("|"c)
                conf.ElencoLicenzeComune.Add(New LicenzaComune With {.NomeComune = parti(0), .NomeDataBase = Path.GetFullPath(Path.Combine(cartella, parti(1)))})
            Next
            Current = conf
        End Sub

        Public Shared Function Check() As Boolean
            Return Not String.IsNullOrEmpty(Current.NomeDatabase) AndAlso File.Exists(Current.NomeDatabase)
        End Function

    End Class

    ''' <summary>The database file of each other product: key Prodotto.&lt;ProductType&gt;.</summary>
    Public Class ProductConnection

        Public Shared Function GetProductConnection(tipo As ProductInfo.ProductType) As String
            Return Impostazioni.LeggiPercorso("Prodotto." & tipo.ToString)
        End Function

        Public Shared Function ProductConnectionIsValid(tipo As ProductInfo.ProductType) As Boolean
            Dim nome As String = GetProductConnection(tipo)
            Return Not String.IsNullOrEmpty(nome) AndAlso File.Exists(nome)
        End Function

    End Class

    Public Class ProductSettings

        Public Shared ReadOnly Property Current As New ProductSettings

        Public Function GetProductInfo(tipo As ProductInfo.ProductType) As ProductInfo
            Return New ProductInfo With {.Name = tipo.ToString}
        End Function

    End Class

    ''' <summary>
    ''' Carries actions between running products through files in the link folder (key CartellaLink):
    ''' one file per action, named &lt;ticks&gt;.&lt;recipient&gt;.azione, renamed to .letta once read.
    ''' </summary>
    Public Class ProductLink

        Public Class Azione
            Public Property Comando As String
            Public Property Parametri As New List(Of String)
        End Class

        Private Shared ultimaLetta As String

        Private Shared ReadOnly Property Cartella As String
            Get
                Dim nome As String = Impostazioni.LeggiPercorso("CartellaLink")
                If String.IsNullOrEmpty(nome) Then Throw New Exception("Cartella di collegamento tra i prodotti non configurata")
                Directory.CreateDirectory(nome)
                Return nome
            End Get
        End Property

        Public Shared Sub SendAction(destinatario As ProductInfo.ProductType, azione As Azione, utente As String, password As String)
            Dim righe As New List(Of String) From {License.CurrentProductInfo.Name, utente, password, azione.Comando}
            righe.AddRange(azione.Parametri)
            File.WriteAllLines(Path.Combine(Cartella, Date.Now.Ticks & "." & destinatario.ToString & ".azione"), righe)
        End Sub

        ''' <summary>The oldest unread action addressed to this program, or Nothing.</summary>
        Public Shared Sub GetAction(ByRef azione As Azione)
            azione = Nothing
            ultimaLetta = Directory.GetFiles(Cartella, "*." & License.CurrentProductInfo.Name & ".azione").OrderBy(Function(f) f).FirstOrDefault
            If ultimaLetta Is Nothing Then Return
            Dim righe As String() = File.ReadAllLines(ultimaLetta)
            azione = New Azione With {.Comando = righe(3)}
            azione.Parametri.AddRange(righe.Skip(4))
        End Sub

        Public Shared Sub SetActionAsRead()
            If ultimaLetta IsNot Nothing AndAlso File.Exists(ultimaLetta) Then File.Move(ultimaLetta, Path.ChangeExtension(ultimaLetta, ".letta"))
        End Sub

        ''' <summary>True when another product of the suite marks itself running with a &lt;name&gt;.running file.</summary>
        Public Shared Function IsAnotherTypeRunning() As Boolean
            Return Directory.GetFiles(Cartella, "*.running").Any(Function(f) Path.GetFileNameWithoutExtension(f) <> License.CurrentProductInfo.Name)
        End Function

    End Class

End Namespace
