' Migration making the six date columns of COBRAMENTS and PAGAMENTS nullable, undone by making
' them required again. Entity Framework applies it through Up or Down, keys the migration history
' on Id and compares models against the Target snapshot.
Namespace Migrations
Public NotInheritable Class _001_dates
    Inherits System.Data.Entity.Migrations.DbMigration
    Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata

    Private ReadOnly Resources As New System.Resources.ResourceManager(GetType(_001_dates))

    ''' <summary>
    ''' Entity Framework orders migrations by this Id and records it in the history table, so it
    ''' must sort before _002_dates2 and stay unchanged once applied.
    ''' </summary>
    Private ReadOnly Property System_Data_Entity_Migrations_Infrastructure_IMigrationMetadata_Id() As String Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata.Id
        Get
            Return "201501071953075_001_dates"
        End Get
    End Property

    Private ReadOnly Property System_Data_Entity_Migrations_Infrastructure_IMigrationMetadata_Source() As String Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata.Source
        Get
            Return Nothing
        End Get
    End Property

    Private ReadOnly Property System_Data_Entity_Migrations_Infrastructure_IMigrationMetadata_Target() As String Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata.Target
        Get
            ' Reads the model snapshot as it stands after this migration from this class's
            ' embedded resources.
            Return Resources.GetString("Target")
        End Get
    End Property

    Public Overrides Sub Up()
        ' Leaving nullable unset lets each column accept NULL.
        AlterColumn("dbo.COBRAMENTS", "DataFactura", Function(c) c.DateTime())
        AlterColumn("dbo.COBRAMENTS", "DataVenciment", Function(c) c.DateTime())
        AlterColumn("dbo.COBRAMENTS", "UltimaReclamacio", Function(c) c.DateTime())
        AlterColumn("dbo.PAGAMENTS", "DataFactura", Function(c) c.DateTime())
        AlterColumn("dbo.PAGAMENTS", "DataVenciment", Function(c) c.DateTime())
        AlterColumn("dbo.PAGAMENTS", "UltimaReclamacio", Function(c) c.DateTime())
    End Sub

    Public Overrides Sub Down()
        ' Rollback fails if a row still holds NULL in any of these columns.
        AlterColumn("dbo.PAGAMENTS", "UltimaReclamacio", Function(c) c.DateTime(nullable := false))
        AlterColumn("dbo.PAGAMENTS", "DataVenciment", Function(c) c.DateTime(nullable := false))
        AlterColumn("dbo.PAGAMENTS", "DataFactura", Function(c) c.DateTime(nullable := false))
        AlterColumn("dbo.COBRAMENTS", "UltimaReclamacio", Function(c) c.DateTime(nullable := false))
        AlterColumn("dbo.COBRAMENTS", "DataVenciment", Function(c) c.DateTime(nullable := false))
        AlterColumn("dbo.COBRAMENTS", "DataFactura", Function(c) c.DateTime(nullable := false))
    End Sub
End Class
End Namespace
