''' <summary>
''' Tests the loading functions against an in-memory SQLite database seeded in the constructor with
''' a bare R-12 Vorgang, a fully linked A-12 Vorgang and three Dokumente rows. Each test asserts
''' that nested navigations are filled or that an unknown number yields Nothing.
''' </summary>
Public Class VorgangRepositoryTests
    ReadOnly Context As IntraSellContext
    Sub New()
        ' An in-memory SQLite database lives only while its connection stays open, so both
        ' contexts share this one open connection.
        Dim verbindung As New Microsoft.Data.Sqlite.SqliteConnection("DataSource=:memory:")
        verbindung.Open()
        Dim optionen = New DbContextOptionsBuilder(Of IntraSellContext)().UseSqlite(verbindung).Options
        ' A separate seeding context leaves the tested Context with nothing tracked, so
        ' navigations cannot be filled from cached entities.
        Dim seed As New IntraSellContext(optionen)
        seed.Database.EnsureCreated()
        seed.AddRange(New Vorgang With {.Typ = "R", .Nummer = 12}, New Vorgang With {.Typ = "A", .Nummer = 12, .Mitarbeiter = New Mitarbeiter,
            .Kunde = New Kunde With {.Settings = New KundeSettings, .Land = New Land}, .Lieferadresse = New Lieferadresse With {.Land = New Land},
            .Positionen = {New Position With {.Artikel = New Artikel With {.Kategorie = New Kategorie,
                .statistik_austria_warengruppe = New statistik_austria_warengruppe With {.statistik_austria_warengruppen_uebersicht = New statistik_austria_warengruppen_uebersicht}}}}.ToList(),
            .Eigenschaften = {New Eigenschaft}.ToList()})
        ' Each string splits at the space; for example, "Kunde A-12" gives TabelleName "Kunde" and
        ' FilterString "A-12".
        seed.AddRange(From s In {"buchVorgang A-12", "buchVorgang R-12", "Kunde A-12"} Select New Dokumente With {.TabelleName = s.Split()(0), .FilterString = s.Split()(1)})
        seed.SaveChanges()
        Context = New IntraSellContext(optionen)
    End Sub
    <Fact>
    Sub LaedtVorgang()
        Dim v = LadeVorgang(Context, "A", 12)
        Assert.DoesNotContain(Nothing, {v.Mitarbeiter, v.Kunde.Settings, v.Kunde.Land, v.Lieferadresse.Land, v.Positionen(0).Artikel.Kategorie, v.Eigenschaften(0)})
        Assert.Null(LadeVorgang(Context, "A", 13))
    End Sub
    <Fact>
    Sub LaedtVorgangErweitert()
        Dim v = LadeVorgangErweitert(Context, "A", 12)
        Assert.DoesNotContain(Nothing, {v.Positionen(0).Artikel.statistik_austria_warengruppe.statistik_austria_warengruppen_uebersicht, v.Dokumente.Single()})
        Assert.Null(LadeVorgangErweitert(Context, "A", 13))
    End Sub
    <Fact>
    Sub LaedtDokumente()
        ' The "Kunde A-12" and "buchVorgang R-12" rows must be excluded for Single to pass.
        Assert.Equal("A-12", Assert.Single(LadeVorgangDokumente(Context, "A", 12)).FilterString)
    End Sub
    <Fact>
    Sub ListetVorgaenge()
        Assert.NotNull(ListVorgang(Context).Single(Function(x) x.Typ = "A").Positionen(0).Artikel.Kategorie)
    End Sub
End Class
