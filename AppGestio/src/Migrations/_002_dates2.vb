' Migration moving the same six date columns of COBRAMENTS and PAGAMENTS to the datetime2 store
' type, and back to the default datetime mapping on rollback. Its Id sorts after _001_dates, so it
' runs on the already nullable columns.
Namespace Migrations
Public NotInheritable Class _002_dates2
    Inherits System.Data.Entity.Migrations.DbMigration
    Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata

    Private ReadOnly Resources As New System.Resources.ResourceManager(GetType(_002_dates2))

    ''' <summary>
    ''' Entity Framework orders and records migrations by this Id, so it must keep sorting between
    ''' _001_dates and documents.
    ''' </summary>
    Private ReadOnly Property System_Data_Entity_Migrations_Infrastructure_IMigrationMetadata_Id() As String Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata.Id
        Get
            Return "201501071959303_002_dates2"
        End Get
    End Property

    Private ReadOnly Property System_Data_Entity_Migrations_Infrastructure_IMigrationMetadata_Source() As String Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata.Source
        Get
            Return Nothing
        End Get
    End Property

    Private ReadOnly Property System_Data_Entity_Migrations_Infrastructure_IMigrationMetadata_Target() As String Implements System.Data.Entity.Migrations.Infrastructure.IMigrationMetadata.Target
        Get
            ' Snapshot of the model after this migration, taken from this class's embedded
            ' resources.
            Return Resources.GetString("Target")
        End Get
    End Property

    Public Overrides Sub Up()
        ' datetime2 has a wider range and finer precision than datetime; nullable is left unset,
        ' so the columns stay nullable.
        AlterColumn("dbo.COBRAMENTS", "DataFactura", Function(c) c.DateTime(storeType:="datetime2"))
        AlterColumn("dbo.COBRAMENTS", "DataVenciment", Function(c) c.DateTime(storeType:="datetime2"))
        AlterColumn("dbo.COBRAMENTS", "UltimaReclamacio", Function(c) c.DateTime(storeType:="datetime2"))
        AlterColumn("dbo.PAGAMENTS", "DataFactura", Function(c) c.DateTime(storeType:="datetime2"))
        AlterColumn("dbo.PAGAMENTS", "DataVenciment", Function(c) c.DateTime(storeType:="datetime2"))
        AlterColumn("dbo.PAGAMENTS", "UltimaReclamacio", Function(c) c.DateTime(storeType:="datetime2"))
    End Sub

    Public Overrides Sub Down()
        ' Values outside datetime's narrower range make this rollback fail, and finer fractions of
        ' a second are rounded.
        AlterColumn("dbo.PAGAMENTS", "UltimaReclamacio", Function(c) c.DateTime())
        AlterColumn("dbo.PAGAMENTS", "DataVenciment", Function(c) c.DateTime())
        AlterColumn("dbo.PAGAMENTS", "DataFactura", Function(c) c.DateTime())
        AlterColumn("dbo.COBRAMENTS", "UltimaReclamacio", Function(c) c.DateTime())
        AlterColumn("dbo.COBRAMENTS", "DataVenciment", Function(c) c.DateTime())
        AlterColumn("dbo.COBRAMENTS", "DataFactura", Function(c) c.DateTime())
    End Sub
End Class
End Namespace
