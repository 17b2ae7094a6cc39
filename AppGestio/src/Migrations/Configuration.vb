' Configures Entity Framework migrations for ServiceWCFContext and seeds initial data through
' MigrationInitial after migrations are applied.
Imports System.Data.Entity.Migrations
Imports AppGestio.DataLayer

Namespace Migrations

Friend NotInheritable Class Configuration
    Inherits System.Data.Entity.Migrations.DbMigrationsConfiguration(Of AppGestio.DataLayer.ServiceWCFContext)

    Public Sub New()
        ' Model changes then need an explicit migration class.
        Me.AutomaticMigrationsEnabled = False

    End Sub 'New

    Protected Overrides Sub Seed(ByVal context As AppGestio.DataLayer.ServiceWCFContext)
        MigrationInitial.AddInitialData(context)
    End Sub
End Class

End Namespace
