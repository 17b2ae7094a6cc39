Imports System.Data.Entity.Migrations
Imports AppGestio.ModelLayer

''' <summary>
''' Sample data for a new database. It covers articles, customers, quotes with their lines, and
''' suppliers.
''' </summary>
Public Class MigrationInitial

    ''' <summary>
    ''' Each set uses AddOrUpdate keyed on its id, articles on their name since the database gives
    ''' their ids, so a second run updates those rows instead of adding copies. Both quotes belong
    ''' to client 1 and use articles 1 to 3 seeded
    ''' above. Quote dates are Now minus 15 and minus 2 days, so every run moves them relative to
    ''' that run.
    ''' </summary>
    Public Shared Sub AddInitialData(ByVal context As AppGestio.DataLayer.ServiceWCFContext)
        'Generem el contingut dels diferents articles inicials
        context.ARTICLES.AddOrUpdate(Function(c) c.Nom,
            New Article() With {.ArticleId = 0, .Nom = "Artícle Generic", .Preu = 0, .Unitats = ""},
            New Article() With {.ArticleId = 1, .Nom = "Rajoles RX25 20cm x 20 cm", .Preu = 12.5, .Unitats = "m2"},
            New Article() With {.ArticleId = 2, .Nom = "Sanefa RX25 7cm x 20 cm", .Preu = 6.0, .Unitats = "m"},
            New Article() With {.ArticleId = 3, .Nom = "Pintura Anti-humitat", .Preu = 26.0, .Unitats = "m2"})
        'Definim la llista de clients
        context.CLIENTS.AddOrUpdate(Function(c) c.ClientId,
            New Client() With {.ClientId = 1, .Nom = "Jordi Exemple", .NIF = "00000001A", .CP = 8020, .Direccio = "Carrer Exemple 1", .Poblacio = "Barcelona", .Provincia = "Barcelona", .Telefon = "900000001", .Movil = "600000001", .Email = "client1@proves.example", .Web = "www.proves1.example"},
            New Client() With {.ClientId = 2, .Nom = "Anna Mostra", .NIF = "00000002B", .CP = 8020, .Direccio = "Carrer Exemple 2", .Poblacio = "Barcelona", .Provincia = "Barcelona", .Telefon = "900000002", .Movil = "600000002", .Email = "client2@proves.example", .Web = "www.proves2.example"},
            New Client() With {.ClientId = 3, .Nom = "Pere Prova", .NIF = "00000003C", .CP = 8020, .Direccio = "Carrer Exemple 3", .Poblacio = "Barcelona", .Provincia = "Barcelona", .Telefon = "900000003", .Movil = "600000003", .Email = "client3@proves.example", .Web = "www.proves3.example"})
        'Definim la llista de linies de pressupost a afegir pel primer pressupost
        Dim oLiniesPressupost1 As New List(Of PressupostLin)
        ' Description, price and unit repeat article 1. This line is worth 65 × 12.5 = 812.5
        ' before the 21% VAT. PressupostId and Linia tie it to quote 1 as its first line.
        oLiniesPressupost1.Add(New PressupostLin() With {.ArticleId = 1, .Descripcio = "Rajoles RX25 20cm x 20 cm", .Linia = 1, .PercIVA = 21, .PressupostId = 1, .Preu = 12.5, .Quantitat = 65, .Unitats = "m2"})
        ' 7 × 6.0 = 42 before VAT, so quote 1 totals 854.5 before VAT.
        oLiniesPressupost1.Add(New PressupostLin() With {.ArticleId = 2, .Descripcio = "Sanefa RX25 7cm x 20 cm", .Linia = 2, .PercIVA = 21, .PressupostId = 1, .Preu = 6.0, .Quantitat = 7, .Unitats = "m"})
        'Definim la llista de liniens de pressupost a afegir pel segon pressupost
        Dim oLiniesPressupost2 As New List(Of PressupostLin)
        ' Numbering restarts at Linia 1 for quote 2. The line is worth 35 × 26.0 = 910 before VAT.
        oLiniesPressupost2.Add(New PressupostLin() With {.ArticleId = 3, .Descripcio = "Pintura Anti-humitat", .Linia = 1, .PercIVA = 21, .PressupostId = 2, .Preu = 26.0, .Quantitat = 35, .Unitats = "m2"})
        'Definim la llista de pressuposts
        context.PRESSUPOSTOS.AddOrUpdate(Function(c) c.PressupostId,
            New Pressupost() With {.PressupostId = 1, .Data = Now.AddDays(-15), .Descripcio = "Enrajolar paret de la cuina", .EstatPressupost = EnumEstatsPressupost.Generat, .FormaPagament = EnumFormesPagament.Comptat, .NumVenciments = 1, .Observacions = "S'ha de fer avans de Febrer", .PercDescompte = 0, .Usuari = 1, .ClientId = 1, .LiniesPressupost = oLiniesPressupost1},
            New Pressupost() With {.PressupostId = 2, .Data = Now.AddDays(-2), .Descripcio = "Pintar despatx", .EstatPressupost = EnumEstatsPressupost.Acceptat, .FormaPagament = EnumFormesPagament.Comptat, .NumVenciments = 1, .Observacions = "Fer 3 capes de pintura", .PercDescompte = 0, .Usuari = 1, .ClientId = 1, .LiniesPressupost = oLiniesPressupost2})
        'Definim la llista de proveidors
        context.PROVEIDORS.AddOrUpdate(Function(c) c.ProveidorId,
            New Proveidor() With {.ProveidorId = 1, .Nom = "Materials Exemple S.L.", .NIF = "B00000001", .CP = 8020, .Direccio = "Carrer Exemple 10", .Poblacio = "Barcelona", .Provincia = "Barcelona", .Telefon = "900000011", .Movil = "600000011", .Email = "info@materials.example", .Web = "www.materials.example"},
            New Proveidor() With {.ProveidorId = 2, .Nom = "Colors Exemple S.A.", .NIF = "A00000002", .CP = 8041, .Direccio = "Carrer Exemple 20", .Poblacio = "Barcelona", .Provincia = "Barcelona", .Telefon = "900000012", .Movil = "600000012", .Email = "vendes@colors.example", .Web = "www.colors.example"},
            New Proveidor() With {.ProveidorId = 3, .Nom = "Botiga Exemple", .NIF = "B00000003", .CP = 8042, .Direccio = "Carrer Exemple 30", .Poblacio = "Barcelona", .Provincia = "Barcelona", .Telefon = "900000003", .Movil = "600000003", .Email = "info@botiga.example", .Web = "www.proves3.example"})
    End Sub

End Class
