' Migration creating the Document table keyed by an identity Id, and dropping it on rollback. Its
' Id sorts after both date migrations, so it is applied last of the three.
Namespace Migrations
Public NotInheritable Class documents
    Inherits System.Data.Entity.Migrations.DbMigration
    Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata

    Private ReadOnly Resources As New System.Resources.ResourceManager(GetType(documents))

    ''' <summary>
    ''' Entity Framework records this Id in the migration history; changing it after deployment
    ''' makes the migration look pending again.
    ''' </summary>
    Private ReadOnly Property System_Data_Entity_Migrations_Infrastructure_IMigrationMetadata_Id() As string Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata.Id
        Get
            Return "201501092024338_documents" 
        End Get
    End Property

    Private ReadOnly Property System_Data_Entity_Migrations_Infrastructure_IMigrationMetadata_Source() As string Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata.Source
        Get
            Return Nothing 
        End Get
    End Property

    Private ReadOnly Property System_Data_Entity_Migrations_Infrastructure_IMigrationMetadata_Target() As string Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata.Target
        Get
            ' Model snapshot after this migration, read from this class's embedded resources.
            Return Resources.GetString("Target") 
        End Get
    End Property

    Public Overrides Sub Up()
        ' Strings without a length become nullable nvarchar(max), while columns marked nullable
        ' False are required; ProveidorId gets no foreign key or index here.
        CreateTable(
            "dbo.Document",
            Function(c) _
                New With _
                    {
                        .Id = c.Long(nullable := False, identity := True),
                        .ProveidorId = c.Long(nullable := False),
                        .Nom = c.String(),
                        .Longitud = c.Long(nullable := False),
                        .ContentType = c.String(),
                        .dades = c.String(),
                        .nif = c.String(),
                        .DataFactura = c.DateTime(nullable := False),
                        .Import = c.Double(nullable := False),
                        .Estat = c.Int(nullable := False),
                        .Observacions = c.String()
                    }) _
            .PrimaryKey(Function(t) t.Id)
    End Sub
    
    Public Overrides Sub Down()
        ' Dropping the table discards every stored document row.
        DropTable("dbo.Document")
    End Sub
End Class
End Namespace
