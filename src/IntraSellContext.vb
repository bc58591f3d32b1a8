''' <summary>
''' EF Core context exposing Vorgang and Dokumente; the provider and connection come from the
''' options passed in.
''' </summary>
Public Class IntraSellContext
    Inherits DbContext
    Sub New(options As DbContextOptions(Of IntraSellContext))
        MyBase.New(options)
    End Sub
    Property Vorgaenge As DbSet(Of Vorgang)
    Property Dokumente As DbSet(Of Dokumente)
End Class
