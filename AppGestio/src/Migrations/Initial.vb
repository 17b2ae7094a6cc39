' Creates and removes the application's database schema as an Entity Framework code-based
' migration. Up builds thirteen tables, from USUARIS through CONFIGURACIO. Each table is declared
' with its columns, its primary key, its foreign keys and an index on each foreign key column.
' Down reverses this by removing the fourteen indexes first, then the fourteen foreign keys, then
' the tables. The two methods must change together: every key, index or table added to Up needs a
' matching drop in Down, or rolling back leaves objects behind or fails.
Imports System.Data.Entity.Migrations
Namespace Migrations
    Public Partial Class Initial
        Inherits DbMigration
    
        ''' <summary>
        ''' Runs when the migration is applied. Each CreateTable call takes an anonymous-type lambda
        ''' whose property names become the column names, and the chained PrimaryKey, ForeignKey and
        ''' Index calls refer back to those properties. A column declared without nullable := False
        ''' is created nullable, and c.String() without a maxLength becomes an nvarchar(max) column
        ''' on SQL Server.
        ''' </summary>
        Public Overrides Sub Up()
            ' Only UsuariId is declared non-nullable, and it is an identity column. So a row can
            ' be inserted with every other column left null, and each Acces flag holds true, false
            ' or null, which readers have to handle as three separate cases.
            CreateTable(
                "dbo.USUARIS",
                Function(c) New With
                    {
                        .UsuariId = c.Int(nullable := False, identity := True),
                        .NomUsuari = c.String(),
                        .NomComplet = c.String(),
                        .Contrassenya = c.String(),
                        .Tipus = c.Int(),
                        .DataAlta = c.DateTime(),
                        .Estat = c.Int(),
                        .DataBaixa = c.DateTime(),
                        .DataUltimAcces = c.DateTime(),
                        .Nom = c.String(),
                        .AccesClients = c.Boolean(),
                        .AccesProveidors = c.Boolean(),
                        .AccesPressupostos = c.Boolean(),
                        .AccesPresupostos = c.Boolean(),
                        .AccesFacturesCli = c.Boolean(),
                        .AccesFacturesPro = c.Boolean(),
                        .AccesFacturesDes = c.Boolean(),
                        .AccesCobraments = c.Boolean(),
                        .AccesPagaments = c.Boolean(),
                        .AccesContabilitat = c.Boolean(),
                        .AccesWindowsPhone = c.Boolean()
                    }) _
                .PrimaryKey(Function(t) t.UsuariId)
            
            ' ClientId is an identity column, so the database assigns it on insert. CP is the only
            ' other required column here; every string column may be null.
            CreateTable(
                "dbo.CLIENTS",
                Function(c) New With
                    {
                        .ClientId = c.Long(nullable := False, identity := True),
                        .Nom = c.String(),
                        .NIF = c.String(),
                        .Direccio = c.String(),
                        .CP = c.Int(nullable := False),
                        .Poblacio = c.String(),
                        .Provincia = c.String(),
                        .Pais = c.String(),
                        .Telefon = c.String(),
                        .Movil = c.String(),
                        .Email = c.String(),
                        .Web = c.String()
                    }) _
                .PrimaryKey(Function(t) t.ClientId)
            
            ' PressupostId is not an identity column, so the application must supply each key, and
            ' a duplicate value fails the insert. The foreign key to CLIENTS cascades, so deleting
            ' a CLIENTS row also deletes its rows here unless another, non-cascading reference
            ' blocks the delete.
            CreateTable(
                "dbo.PRESSUPOSTOS",
                Function(c) New With
                    {
                        .PressupostId = c.Long(nullable := False),
                        .ClientId = c.Long(nullable := False),
                        .EstatPressupost = c.Int(nullable := False),
                        .Descripcio = c.String(),
                        .Data = c.DateTime(nullable := False),
                        .Usuari = c.Int(nullable := False),
                        .PercDescompte = c.Single(nullable := False),
                        .FormaPagament = c.Int(nullable := False),
                        .NumVenciments = c.Byte(nullable := False),
                        .Observacions = c.String()
                    }) _
                .PrimaryKey(Function(t) t.PressupostId) _
                .ForeignKey("dbo.CLIENTS", Function(t) t.ClientId, cascadeDelete := True) _
                .Index(Function(t) t.ClientId)
            
            ' Rows are keyed by the pair (PressupostId, Linia), so Linia only has to be unique
            ' within one parent. Linia is a Byte, a tinyint column, which allows at most 256 lines
            ' per parent, numbered 0 to 255. Deleting the parent removes its lines through the
            ' cascade. ArticleId is nullable, so a line may reference no ARTICLES row at all. Its
            ' foreign key does not cascade, so an ARTICLES row still used by any line cannot be
            ' deleted.
            CreateTable(
                "dbo.PRESSUPOSTOS_LIN",
                Function(c) New With
                    {
                        .PressupostId = c.Long(nullable := False),
                        .Linia = c.Byte(nullable := False),
                        .ArticleId = c.Long(),
                        .Descripcio = c.String(),
                        .Quantitat = c.Single(nullable := False),
                        .Preu = c.Double(nullable := False),
                        .PercDescompte = c.Single(nullable := False),
                        .PercIVA = c.Single(nullable := False),
                        .Unitats = c.String()
                    }) _
                .PrimaryKey(Function(t) New With { t.PressupostId, t.Linia }) _
                .ForeignKey("dbo.PRESSUPOSTOS", Function(t) t.PressupostId, cascadeDelete := True) _
                .ForeignKey("dbo.ARTICLES", Function(t) t.ArticleId) _
                .Index(Function(t) t.PressupostId) _
                .Index(Function(t) t.ArticleId)
            
            ' Identity key plus a required Preu. The line tables carry their own Preu and Unitats
            ' columns, so each line holds its own values rather than reading them through
            ' ArticleId.
            CreateTable(
                "dbo.ARTICLES",
                Function(c) New With
                    {
                        .ArticleId = c.Long(nullable := False, identity := True),
                        .Nom = c.String(),
                        .Preu = c.Double(nullable := False),
                        .Unitats = c.String()
                    }) _
                .PrimaryKey(Function(t) t.ArticleId)
            
            ' FacturaCliId is both the primary key and a foreign key to PRESSUPOSTOS. As a result,
            ' a row here can only be inserted using the id of an existing PRESSUPOSTOS row, and
            ' each PRESSUPOSTOS row can have at most one row here. Neither foreign key cascades,
            ' so a PRESSUPOSTOS or CLIENTS row that still has a row here cannot be deleted. A
            ' delete of a CLIENTS row that would cascade into PRESSUPOSTOS is blocked the same
            ' way.
            CreateTable(
                "dbo.FACTURAS_CLI",
                Function(c) New With
                    {
                        .FacturaCliId = c.Long(nullable := False),
                        .ClientId = c.Long(nullable := False),
                        .EstatFactura = c.Int(nullable := False),
                        .Descripcio = c.String(),
                        .Data = c.DateTime(nullable := False),
                        .Usuari = c.Int(nullable := False),
                        .PercDescompte = c.Single(nullable := False),
                        .FormaPagament = c.Int(nullable := False),
                        .NumVenciments = c.Byte(nullable := False),
                        .Observacions = c.String()
                    }) _
                .PrimaryKey(Function(t) t.FacturaCliId) _
                .ForeignKey("dbo.PRESSUPOSTOS", Function(t) t.FacturaCliId) _
                .ForeignKey("dbo.CLIENTS", Function(t) t.ClientId) _
                .Index(Function(t) t.FacturaCliId) _
                .Index(Function(t) t.ClientId)
            
            ' Uses the same (parent id, Linia) key as PRESSUPOSTOS_LIN, with the same limit of 256
            ' lines per parent. Deleting a FACTURAS_CLI row cascades to its lines here.
            CreateTable(
                "dbo.FACTURAS_CLI_LIN",
                Function(c) New With
                    {
                        .FacturaCliId = c.Long(nullable := False),
                        .Linia = c.Byte(nullable := False),
                        .ArticleId = c.Long(),
                        .Descripcio = c.String(),
                        .Quantitat = c.Single(nullable := False),
                        .Preu = c.Double(nullable := False),
                        .PercDescompte = c.Single(nullable := False),
                        .PercIVA = c.Single(nullable := False),
                        .Unitats = c.String()
                    }) _
                .PrimaryKey(Function(t) New With { t.FacturaCliId, t.Linia }) _
                .ForeignKey("dbo.FACTURAS_CLI", Function(t) t.FacturaCliId, cascadeDelete := True) _
                .ForeignKey("dbo.ARTICLES", Function(t) t.ArticleId) _
                .Index(Function(t) t.FacturaCliId) _
                .Index(Function(t) t.ArticleId)
            
            ' Each row has its own identity Id instead of a key built from (FacturaCliId, Numero),
            ' so nothing in the schema stops two rows from sharing a Numero under the same parent.
            ' ClientId and FacturaCliId are checked separately, and the schema does not require
            ' ClientId to match the ClientId stored on the referenced FACTURAS_CLI row. Deleting
            ' the FACTURAS_CLI row cascades here, but the ClientId link does not.
            CreateTable(
                "dbo.COBRAMENTS",
                Function(c) New With
                    {
                        .Id = c.Long(nullable := False, identity := True),
                        .ClientId = c.Long(nullable := False),
                        .FacturaCliId = c.Long(nullable := False),
                        .Numero = c.Int(nullable := False),
                        .DataFactura = c.DateTime(nullable := False),
                        .Import = c.Double(nullable := False),
                        .DataVenciment = c.DateTime(nullable := False),
                        .Estat = c.Int(nullable := False),
                        .FormaPagament = c.Int(nullable := False),
                        .UltimaReclamacio = c.DateTime(nullable := False),
                        .Enviat = c.Boolean(nullable := False),
                        .Missatge = c.String()
                    }) _
                .PrimaryKey(Function(t) t.Id) _
                .ForeignKey("dbo.FACTURAS_CLI", Function(t) t.FacturaCliId, cascadeDelete := True) _
                .ForeignKey("dbo.CLIENTS", Function(t) t.ClientId) _
                .Index(Function(t) t.FacturaCliId) _
                .Index(Function(t) t.ClientId)
            
            ' Repeats the address and contact columns of CLIENTS and adds web-access fields.
            ' Unlike the flags in USUARIS, ActivatEnWeb is a required Boolean, so every row must
            ' carry true or false.
            CreateTable(
                "dbo.PROVEIDORS",
                Function(c) New With
                    {
                        .ProveidorId = c.Long(nullable := False, identity := True),
                        .NomContacte = c.String(),
                        .TelefonContacte = c.String(),
                        .NomUsuariWeb = c.String(),
                        .ContrasenyaWeb = c.String(),
                        .ActivatEnWeb = c.Boolean(nullable := False),
                        .Nom = c.String(),
                        .NIF = c.String(),
                        .Direccio = c.String(),
                        .CP = c.Int(nullable := False),
                        .Poblacio = c.String(),
                        .Provincia = c.String(),
                        .Pais = c.String(),
                        .Telefon = c.String(),
                        .Movil = c.String(),
                        .Email = c.String(),
                        .Web = c.String()
                    }) _
                .PrimaryKey(Function(t) t.ProveidorId)
            
            ' FacturaProId is assigned by the application, as in FACTURAS_CLI, but it has no link
            ' to PRESSUPOSTOS. The foreign key to PROVEIDORS cascades, so deleting a PROVEIDORS
            ' row targets its rows here.
            CreateTable(
                "dbo.FACTURAS_PRO",
                Function(c) New With
                    {
                        .FacturaProId = c.Long(nullable := False),
                        .ProveidorId = c.Long(nullable := False),
                        .EstatFactura = c.Int(nullable := False),
                        .EsDespesa = c.Boolean(nullable := False),
                        .Descripcio = c.String(),
                        .Data = c.DateTime(nullable := False),
                        .Usuari = c.Int(nullable := False),
                        .PercDescompte = c.Single(nullable := False),
                        .FormaPagament = c.Int(nullable := False),
                        .NumVenciments = c.Byte(nullable := False),
                        .Observacions = c.String()
                    }) _
                .PrimaryKey(Function(t) t.FacturaProId) _
                .ForeignKey("dbo.PROVEIDORS", Function(t) t.ProveidorId, cascadeDelete := True) _
                .Index(Function(t) t.ProveidorId)
            
            ' Has the same shape as the other line tables: a composite key (FacturaProId, Linia)
            ' with at most 256 lines per parent, a cascade from the parent, and a nullable,
            ' non-cascading ArticleId.
            CreateTable(
                "dbo.FACTURAS_PRO_LIN",
                Function(c) New With
                    {
                        .FacturaProId = c.Long(nullable := False),
                        .Linia = c.Byte(nullable := False),
                        .ArticleId = c.Long(),
                        .Descripcio = c.String(),
                        .Quantitat = c.Single(nullable := False),
                        .Preu = c.Double(nullable := False),
                        .PercDescompte = c.Single(nullable := False),
                        .PercIVA = c.Single(nullable := False),
                        .Unitats = c.String()
                    }) _
                .PrimaryKey(Function(t) New With { t.FacturaProId, t.Linia }) _
                .ForeignKey("dbo.FACTURAS_PRO", Function(t) t.FacturaProId, cascadeDelete := True) _
                .ForeignKey("dbo.ARTICLES", Function(t) t.ArticleId) _
                .Index(Function(t) t.FacturaProId) _
                .Index(Function(t) t.ArticleId)
            
            ' Mirrors COBRAMENTS on the supplier side. Deleting a FACTURAS_PRO row cascades here,
            ' while the separate ProveidorId link does not cascade and is not checked against the
            ' parent's ProveidorId.
            CreateTable(
                "dbo.PAGAMENTS",
                Function(c) New With
                    {
                        .Id = c.Long(nullable := False, identity := True),
                        .ProveidorId = c.Long(nullable := False),
                        .FacturaProId = c.Long(nullable := False),
                        .Numero = c.Int(nullable := False),
                        .DataFactura = c.DateTime(nullable := False),
                        .Import = c.Double(nullable := False),
                        .DataVenciment = c.DateTime(nullable := False),
                        .Estat = c.Int(nullable := False),
                        .FormaPagament = c.Int(nullable := False),
                        .UltimaReclamacio = c.DateTime(nullable := False),
                        .Enviat = c.Boolean(nullable := False),
                        .Missatge = c.String()
                    }) _
                .PrimaryKey(Function(t) t.Id) _
                .ForeignKey("dbo.FACTURAS_PRO", Function(t) t.FacturaProId, cascadeDelete := True) _
                .ForeignKey("dbo.PROVEIDORS", Function(t) t.ProveidorId) _
                .Index(Function(t) t.FacturaProId) _
                .Index(Function(t) t.ProveidorId)
            
            ' Opcio is limited to 128 characters because it forms part of the composite primary
            ' key, and SQL Server cannot use an nvarchar(max) column in a key. An insert with a
            ' longer Opcio is rejected. The pair (UsuariId, Opcio) allows one Valor per option per
            ' user. No foreign key links UsuariId to USUARIS, so any integer is accepted.
            CreateTable(
                "dbo.CONFIGURACIO",
                Function(c) New With
                    {
                        .UsuariId = c.Int(nullable := False),
                        .Opcio = c.String(nullable := False, maxLength := 128),
                        .Valor = c.String()
                    }) _
                .PrimaryKey(Function(t) New With { t.UsuariId, t.Opcio })
            
        End Sub
        
        ''' <summary>
        ''' Runs when the migration is rolled back. Each drop names the same table and columns used
        ''' in Up, which lets Entity Framework work out the same default index and constraint names
        ''' it generated there. If a column name in Up changes, the matching call here must change
        ''' with it.
        ''' </summary>
        Public Overrides Sub Down()
            ' One DropIndex for each Index call in Up. These fourteen calls run before the foreign
            ' keys are dropped, and the foreign keys before the tables.
            DropIndex("dbo.PAGAMENTS", New String() { "ProveidorId" })
            DropIndex("dbo.PAGAMENTS", New String() { "FacturaProId" })
            DropIndex("dbo.FACTURAS_PRO_LIN", New String() { "ArticleId" })
            DropIndex("dbo.FACTURAS_PRO_LIN", New String() { "FacturaProId" })
            DropIndex("dbo.FACTURAS_PRO", New String() { "ProveidorId" })
            DropIndex("dbo.COBRAMENTS", New String() { "ClientId" })
            DropIndex("dbo.COBRAMENTS", New String() { "FacturaCliId" })
            DropIndex("dbo.FACTURAS_CLI_LIN", New String() { "ArticleId" })
            DropIndex("dbo.FACTURAS_CLI_LIN", New String() { "FacturaCliId" })
            DropIndex("dbo.FACTURAS_CLI", New String() { "ClientId" })
            DropIndex("dbo.FACTURAS_CLI", New String() { "FacturaCliId" })
            DropIndex("dbo.PRESSUPOSTOS_LIN", New String() { "ArticleId" })
            DropIndex("dbo.PRESSUPOSTOS_LIN", New String() { "PressupostId" })
            DropIndex("dbo.PRESSUPOSTOS", New String() { "ClientId" })
            ' All fourteen foreign keys are removed before any DropTable runs, so that no table is
            ' still referenced by a constraint when it is dropped.
            DropForeignKey("dbo.PAGAMENTS", "ProveidorId", "dbo.PROVEIDORS")
            DropForeignKey("dbo.PAGAMENTS", "FacturaProId", "dbo.FACTURAS_PRO")
            DropForeignKey("dbo.FACTURAS_PRO_LIN", "ArticleId", "dbo.ARTICLES")
            DropForeignKey("dbo.FACTURAS_PRO_LIN", "FacturaProId", "dbo.FACTURAS_PRO")
            DropForeignKey("dbo.FACTURAS_PRO", "ProveidorId", "dbo.PROVEIDORS")
            DropForeignKey("dbo.COBRAMENTS", "ClientId", "dbo.CLIENTS")
            DropForeignKey("dbo.COBRAMENTS", "FacturaCliId", "dbo.FACTURAS_CLI")
            DropForeignKey("dbo.FACTURAS_CLI_LIN", "ArticleId", "dbo.ARTICLES")
            DropForeignKey("dbo.FACTURAS_CLI_LIN", "FacturaCliId", "dbo.FACTURAS_CLI")
            DropForeignKey("dbo.FACTURAS_CLI", "ClientId", "dbo.CLIENTS")
            ' Removes the shared-key link in which FACTURAS_CLI.FacturaCliId points at
            ' PRESSUPOSTOS.
            DropForeignKey("dbo.FACTURAS_CLI", "FacturaCliId", "dbo.PRESSUPOSTOS")
            DropForeignKey("dbo.PRESSUPOSTOS_LIN", "ArticleId", "dbo.ARTICLES")
            DropForeignKey("dbo.PRESSUPOSTOS_LIN", "PressupostId", "dbo.PRESSUPOSTOS")
            DropForeignKey("dbo.PRESSUPOSTOS", "ClientId", "dbo.CLIENTS")
            ' With every foreign key already gone, the constraints no longer force any order here.
            ' The tables are dropped in the reverse of their creation order, so each dependent
            ' table still goes before the tables it referenced.
            DropTable("dbo.CONFIGURACIO")
            DropTable("dbo.PAGAMENTS")
            DropTable("dbo.FACTURAS_PRO_LIN")
            DropTable("dbo.FACTURAS_PRO")
            DropTable("dbo.PROVEIDORS")
            DropTable("dbo.COBRAMENTS")
            DropTable("dbo.FACTURAS_CLI_LIN")
            DropTable("dbo.FACTURAS_CLI")
            DropTable("dbo.ARTICLES")
            DropTable("dbo.PRESSUPOSTOS_LIN")
            DropTable("dbo.PRESSUPOSTOS")
            DropTable("dbo.CLIENTS")
            ' USUARIS has no foreign keys and no index besides its primary key, so nothing above
            ' had to be dropped for it.
            DropTable("dbo.USUARIS")
        End Sub
    End Class
End Namespace
