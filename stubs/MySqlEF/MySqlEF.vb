' EF6 provider glue for MariaDB, the stand-in for SQL Server (compiled into AppGestio; web.config's entityFramework
' codeConfigurationType names MariaDbConfiguration): MySql's EF configuration with a migration SQL generator and a
' Column attribute convention that map SQL Server's datetime2 to MariaDB's datetime(6).
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Entity.Migrations.Model
Imports System.Data.Entity.ModelConfiguration.Configuration
Imports System.Data.Entity.ModelConfiguration.Conventions
Imports MySql.Data.Entity

Namespace MySqlEF

    Public Class MariaDbConfiguration
        Inherits MySqlEFConfiguration

        Public Sub New()
            SetMigrationSqlGenerator("MySql.Data.MySqlClient", Function() New MariaDbMigrationSqlGenerator())
        End Sub
    End Class

    ''' <summary>MySql's generator (it already strips dbo.), with datetime2 columns made datetime(6).</summary>
    Public Class MariaDbMigrationSqlGenerator
        Inherits MySqlMigrationSqlGenerator

        Protected Overrides Function Generate(ByVal op As ColumnModel) As String
            If String.Equals(op.StoreType, "datetime2", StringComparison.OrdinalIgnoreCase) Then
                op.StoreType = "datetime"
                op.Precision = 6
            End If
            Return MyBase.Generate(op)
        End Function
    End Class

    ''' <summary>EF's ColumnAttributeConvention, with TypeName DateTime2 taken as datetime(6).</summary>
    Public Class DateTime2ColumnAttributeConvention
        Inherits PrimitivePropertyAttributeConfigurationConvention(Of ColumnAttribute)

        Public Overrides Sub Apply(ByVal configuration As ConventionPrimitivePropertyConfiguration, ByVal attribute As ColumnAttribute)
            If Not String.IsNullOrWhiteSpace(attribute.Name) Then configuration.HasColumnName(attribute.Name)
            If String.Equals(attribute.TypeName, "DateTime2", StringComparison.OrdinalIgnoreCase) Then
                configuration.HasColumnType("datetime").HasPrecision(6)
            ElseIf Not String.IsNullOrWhiteSpace(attribute.TypeName) Then
                configuration.HasColumnType(attribute.TypeName)
            End If
            If attribute.Order >= 0 Then configuration.HasColumnOrder(attribute.Order)
        End Sub
    End Class

End Namespace
