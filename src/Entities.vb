''' <summary>
''' Entity classes form the graph of a Vorgang: employee, customer with settings and country,
''' delivery address with its own country, and positions leading through Artikel to Kategorie and
''' both statistik_austria classes, plus Eigenschaften. Related objects are reached only through
''' navigation properties, so a loader must request each level for it to be filled. Dokumente has no
''' link to Vorgang and is matched by text instead.
''' </summary>
Public Class Vorgang
    Property Id As Integer
    Property Typ As String
    Property Nummer As Integer
    Property Mitarbeiter As Mitarbeiter
    Property Kunde As Kunde
    Property Lieferadresse As Lieferadresse
    Property Positionen As List(Of Position)
    Property Eigenschaften As List(Of Eigenschaft)
    ''' <summary>
    ''' NotMapped makes EF ignore this list, so it is neither stored nor loaded and stays Nothing
    ''' unless code assigns it.
    ''' </summary>
    <NotMapped> Property Dokumente As List(Of Dokumente)
End Class
Public Class Mitarbeiter
    Property Id As Integer
End Class
Public Class Kunde
    Property Id As Integer
    Property Settings As KundeSettings
    Property Land As Land
End Class
Public Class KundeSettings
    Property Id As Integer
End Class
Public Class Land
    Property Id As Integer
End Class
Public Class Lieferadresse
    Property Id As Integer
    Property Land As Land
End Class
Public Class Position
    Property Id As Integer
    Property Artikel As Artikel
End Class
Public Class Artikel
    Property Id As Integer
    Property Kategorie As Kategorie
    Property statistik_austria_warengruppe As statistik_austria_warengruppe
End Class
Public Class Kategorie
    Property Id As Integer
End Class
Public Class statistik_austria_warengruppe
    Property Id As Integer
    Property statistik_austria_warengruppen_uebersicht As statistik_austria_warengruppen_uebersicht
End Class
Public Class statistik_austria_warengruppen_uebersicht
    Property Id As Integer
End Class
Public Class Eigenschaft
    Property Id As Integer
End Class
Public Class Dokumente
    Property Id As Integer
    Property TabelleName As String
    Property FilterString As String
End Class
