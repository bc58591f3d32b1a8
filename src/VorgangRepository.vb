Public Module VorgangRepository
    Public Function LadeVorgang(context As IntraSellContext, typ As String, nummer As Integer) As Vorgang
        ' The query joins in the employee, the customer with its settings and country, the
        ' delivery address with its country, the items with their article and category, and the
        ' properties, then returns the first match by number and type, or Nothing if none exists.
        Dim uba = (From p In context.Vorgaenge.Include("Mitarbeiter").Include("Kunde").Include("Kunde.Settings").Include("Kunde.Land").Include("Lieferadresse").Include("Lieferadresse.Land").Include("Positionen").Include("Positionen.Artikel").Include("Positionen.Artikel.Kategorie").Include("Eigenschaften")
                  Where p.Nummer = nummer AndAlso p.Typ.Equals(typ)
                  Select p).FirstOrDefault
        If uba IsNot Nothing Then


        End If


        Return uba
    End Function

    Public Function LadeVorgangErweitert(context As IntraSellContext, typ As String, nummer As Integer) As Vorgang
        ' The article category is not loaded here; the Statistik Austria product group and its
        ' overview are loaded instead.
        Dim uba = (From v In context.Vorgaenge.Include("Kunde").Include("Kunde.Land").Include("Lieferadresse").Include("Lieferadresse.Land").Include("Mitarbeiter").Include("Positionen").Include("Positionen.Artikel.statistik_austria_warengruppe").Include("Positionen.Artikel.statistik_austria_warengruppe.statistik_austria_warengruppen_uebersicht").Include("Eigenschaften")
                   Where v.Typ.Equals(typ) AndAlso v.Nummer = nummer
                   Select v).FirstOrDefault

        If uba IsNot Nothing Then
            ' Documents are not a navigation include but are matched by key, and ToList runs the
            ' lazy query at once.
            uba.Dokumente = LadeVorgangDokumente(context, uba.Typ, uba.Nummer).ToList

        End If

        Return uba
    End Function
    Public Function LadeVorgangDokumente(context As IntraSellContext, typ As String, nummer As Integer) As IEnumerable(Of Dokumente)
        ' AsEnumerable moves the filter into memory, so every document row is read; type "RE" and
        ' number 42 match FilterString "RE-42".
        Return From p In context.Dokumente.AsEnumerable Where p.TabelleName = "buchVorgang" AndAlso p.FilterString = $"{typ}-{nummer}" Select p
    End Function

    Public Function ListVorgang(context As IntraSellContext) As IQueryable(Of Vorgang)
        ' The query is returned unexecuted, so callers can add Where or paging before it reaches
        ' the database.
        Return From p In context.Vorgaenge.Include("Mitarbeiter").Include("Kunde").Include("Positionen").Include("Positionen.Artikel").Include("Positionen.Artikel.Kategorie")
    End Function
End Module
