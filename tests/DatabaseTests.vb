''' <summary>Login, version update and the building search on a database made from the schema.</summary>
Public Class DatabaseTests

    <Fact>
    Public Sub LoginAccettaSoloLeCredenzialiGiusteIgnorandoMaiuscole()
        Using New Ambiente
            ' admin/admin is the user that the schema creates.
            Assert.True(Sicurezza.ControllaUsername("admin", "admin"))
            Assert.Equal("admin", Sicurezza.Username)
            ' The same user in other letter case must also pass, for the name and the password
            ' alike.
            Assert.True(Sicurezza.ControllaUsername("ADMIN", "Admin"))
            Assert.False(Sicurezza.ControllaUsername("admin", "sbagliata"))
            ' Empty credentials are rejected, not matched against an empty row.
            Assert.False(Sicurezza.ControllaUsername("", ""))
        End Using
    End Sub

    <Fact>
    Public Sub CambioPasswordValeSoloConLaVecchiaGiusta()
        Using New Ambiente
            ' A wrong old password must leave the stored one unchanged without raising an error.
            Sicurezza.CambiaPassword("admin", "sbagliata", "nuova")
            Assert.True(Sicurezza.ControllaUsername("admin", "admin"))
            Sicurezza.CambiaPassword("admin", "admin", "nuova")
            Assert.False(Sicurezza.ControllaUsername("admin", "admin"))
            Assert.True(Sicurezza.ControllaUsername("admin", "nuova"))
        End Using
    End Sub

    <Fact>
    Public Sub AggiornamentoPrimaLoginCreaDatabaseInfoPerOgniLicenzaComunale()
        Using amb As New Ambiente
            ' A second commune database made from the same schema, at version 1 like the first.
            amb.NuovoDatabase("Milano.db")
            ' One licence line per commune, each naming its database file; Init then reads them
            ' again.
            File.AppendAllLines(LicenseManager.Impostazioni.Percorso, {"LicenzaComune=Torino|LeggiDatiTares.db", "LicenzaComune=Milano|Milano.db"})
            LicenseManager.ProductConfiguration.Init()

            Dim app As New Global.LeggiDatiTares.My.MyApplication
            app.ApplicaAggiornamentiPrimaLogin()

            ' The last licence processed, Milano, is left as the current one.
            Assert.Equal("Milano", LicenseManager.ProductConfiguration.Current.LicenzaUtilizzata.NomeComune)
            For Each db As String In {"LeggiDatiTares.db", "Milano.db"}
                ' The connection is pointed at each file in turn, so each database can be checked.
                Dichiarazioni.DB.DatabaseName = Path.Combine(amb.Cartella, db)
                ' With True the call gives 15 even before Applica runs, while the plain call reads
                ' the database's own version: 1 until Applica brings it to 15.
                Assert.Equal(15, AggiornamentiVersione.GetDatabaseVersionInfo(True))
                Assert.Equal(1, AggiornamentiVersione.GetDatabaseVersionInfo())
                AggiornamentiVersione.Applica()
                Assert.Equal(15, AggiornamentiVersione.GetDatabaseVersionInfo())
            Next
        End Using
    End Sub

    Private Shared Sub InserisciFabbricato(uiu As String, foglio As String, numero As String, denominatore As String, superficie As String, ParamArray ambienti As String())
        Dim db = Dichiarazioni.DB
        ' fNum and fStr turn each value into an SQL literal; a superficie of Nothing leaves the
        ' building without a cadastral surface.
        db.ExecQry("INSERT INTO Uiu (IDImport,Categoria,Superficie,Uiu_Id) VALUES (1,'A02'," & db.fNum(superficie) & "," & db.fStr(uiu) & ")")
        db.ExecQry("INSERT INTO Identificativo (IDImport,SezUrb,Foglio,Numero,Denominatore,Sub,Uiu_Id) VALUES (1,'', " & db.fStr(foglio) & "," & db.fStr(numero) & "," & db.fStr(denominatore) & ",'1'," & db.fStr(uiu) & ")")
        ' ambienti holds pairs of name and area, so the loop steps by two and reads i and i + 1.
        For i As Integer = 0 To ambienti.Length - 1 Step 2
            db.ExecQry("INSERT INTO DatiMetrici (IDImport,Ambiente,SuperficieA,Uiu_Id) VALUES (1," & db.fStr(ambienti(i)) & "," & db.fNum(ambienti(i + 1)) & "," & db.fStr(uiu) & ")")
        Next
    End Sub

    Private Shared Function Cerca(Optional foglio As String = "", Optional numero As String = "", Optional denominatore As String = "", Optional diffMagg80 As String = "", Optional supVuota As Boolean = False) As DataTable
        ' Positional call: only foglio, numero, denominatore, the empty-surface flag and the
        ' above-80% filter are set.
        Return New TarsuEsplora().FabbricatoRicerca("", foglio, numero, denominatore, "", "", "", "", "", "", "", False, supVuota, 0, 0, "", "", False, "", diffMagg80)
    End Function

    <Fact>
    Public Sub RicercaFabbricatiConfrontaLeParticelleComeNumeri()
        Using New Ambiente
            ' Import 1 of type 1, which the search shows as TARSU.
            Dichiarazioni.DB.ExecQry("INSERT INTO DatiRichiesta (IDImport,fIDTipoImport) VALUES (1,1)")
            ' Surface 90 against rooms 50 + 50 = 100; foglio and numero are stored with leading
            ' zeros.
            InserisciFabbricato("1-0", "0012", "00345", "", "90", "A", "50", "B", "50")
            ' Surface 70 against rooms of 100, with a denominatore of "0".
            InserisciFabbricato("1-1", "12", "9", "0", "70", "A", "100")
            ' A foglio that is not a number and no surface at all.
            InserisciFabbricato("1-2", "A7", "10", "", Nothing, "A", "10")

            Dim tutti = Cerca()
            ' As numbers 12/9 comes before 12/345 (as text '0012' would come first), and the
            ' non-numeric A7 comes last.
            Assert.Equal({"1-1", "1-0", "1-2"}, tutti.Rows.Cast(Of DataRow).Select(Function(r) r("Uiu_Id").ToString))
            Assert.Equal("12", tutti.Rows(1)("Foglio").ToString)
            ' A denominatore of "0" comes back empty.
            Assert.Equal("", tutti.Rows(0)("Denominatore").ToString)
            ' The expected flags fit 80% of the rooms' total: 80 against 90 gives S, 80 against 70
            ' gives N, and with no surface the flag is empty.
            Assert.Equal({"N", "S", ""}, tutti.Rows.Cast(Of DataRow).Select(Function(r) r("SupMagg80").ToString))
            Assert.Equal(80L, tutti.Rows(0)("Val80Perc"))
            Assert.Equal("TARSU", tutti.Rows(0)("DescrizioneShortTipoImport"))

            ' Foglio "12" also finds the row stored as '0012'.
            Assert.Equal(2, Cerca(foglio:="12").Rows.Count)
            Assert.Equal("1-0", Cerca(foglio:="12", numero:="345").Rows(0)("Uiu_Id"))
            ' The text foglio is matched regardless of letter case.
            Assert.Equal("1-2", Cerca(foglio:="a7").Rows(0)("Uiu_Id"))
            Assert.Equal("1-0", Cerca(diffMagg80:="S").Rows.Cast(Of DataRow).Single()("Uiu_Id"))
            Assert.Equal("1-2", Cerca(supVuota:=True).Rows.Cast(Of DataRow).Single()("Uiu_Id"))
        End Using
    End Sub

End Class
