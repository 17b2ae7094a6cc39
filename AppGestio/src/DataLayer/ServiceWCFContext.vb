' Entity Framework context with one DbSet per model entity, connected through the configuration
' entry named BaseDadesCnn. When the model is built it keeps table names equal to class names and
' hands Column type attributes to the MySqlEF convention. It also declares three required links to
' Client or Proveidor, none of which cascades on delete.
Imports AppGestio.ModelLayer
Imports System.Data.Entity

Namespace DataLayer
Public Class ServiceWCFContext
    Inherits DbContext

    Public Property USUARIS As DbSet(Of Usuari)
    Public Property CLIENTS As DbSet(Of Client)
    Public Property PROVEIDORS As DbSet(Of Proveidor)
    Public Property PRESSUPOSTOS As DbSet(Of Pressupost)
    Public Property FACTURES_CLI As DbSet(Of FacturaCli)
    Public Property FACTURES_PRO As DbSet(Of FacturaPro)
    Public Property PAGAMENTS As DbSet(Of Pagament)
    Public Property COBRAMENTS As DbSet(Of Cobrament)
    Public Property ARTICLES As DbSet(Of Article)
    Public Property CONFIGURACIONS As DbSet(Of Configuracio)
    Public Property DOCUMENTS As DbSet(Of Document)

    Public Sub New()
        MyBase.New("BaseDadesCnn")
    End Sub

    Protected Overrides Sub OnModelCreating(ByVal modelBuilder As DbModelBuilder)
        ' Without this, Entity Framework pluralizes class names into table names; with it removed,
        ' the Usuari entity maps to a table named Usuari.
        modelBuilder.Conventions.Remove(Of System.Data.Entity.ModelConfiguration.Conventions.PluralizingTableNameConvention)()
        ' DateTime2 columns as MariaDB's datetime(6) (stubs/MySqlEF).
        modelBuilder.Conventions.Remove(Of System.Data.Entity.ModelConfiguration.Conventions.ColumnAttributeConvention)()
        ' The stock convention is removed first, so only this one reads the
        ' Column(TypeName:="DateTime2") attributes on Transaccio's dates.
        modelBuilder.Conventions.Add(New MySqlEF.DateTime2ColumnAttributeConvention())
        ' Each FacturaCli needs a Client through ClientId; with cascade off, deleting a Client
        ' does not remove its invoices with it.
        modelBuilder.Entity(Of FacturaCli).HasRequired(Function(f) f.Client).WithMany(Function(c) c.FacturaClis).HasForeignKey(Of Long)(Function(f) f.ClientId).WillCascadeOnDelete(False)
        modelBuilder.Entity(Of Pagament).HasRequired(Function(p) p.Proveidor).WithMany(Function(p) p.Pagaments).HasForeignKey(Of Long)(Function(p) p.ProveidorId).WillCascadeOnDelete(False)
        modelBuilder.Entity(Of Cobrament).HasRequired(Function(f) f.Client).WithMany(Function(c) c.Cobraments).HasForeignKey(Of Long)(Function(f) f.ClientId).WillCascadeOnDelete(False)

    End Sub

End Class
End Namespace
