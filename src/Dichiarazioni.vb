Imports Orm
Imports System.Data.Common

Imports LicenseManager

Public Class Dichiarazioni
    ''' <summary>
    ''' Shared connection to the main Access database; it stays unconfigured until
    ''' InizializzaConnessioneDatabase runs, and TaresImport queries and inserts through it.
    ''' </summary>
    Public Shared DB As New Orm.Data.OrmDb

    ''' <summary>
    ''' Second shared connection, for the Docfa product database; Docfa runs its searches through it
    ''' and derives its archive folder from its DatabaseName.
    ''' </summary>
    Public Shared DBDocfa As New Orm.Data.OrmDb

    Public Shared Sub InizializzaConnessioneDatabase()
        DB.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.MSAccess
        DB.DatabaseName = ProductConfiguration.Current.NomeDatabase
        DB.Password = License.CurrentProductInfo.DatabasePassword
    End Sub

    ''' <summary>
    ''' Must run before Docfa.PathFile or any Docfa search is used, since they rely on the
    ''' DatabaseName set here.
    ''' </summary>
    Public Shared Sub InizializzaConnessioneDatabaseProdotti()
        DBDocfa.SelctedSQLDialect = Orm.Data.OrmDb.SqlDialect.MSAccess
        DBDocfa.DatabaseName = LicenseManager.ProductConnection.GetProductConnection(LicenseManager.ProductInfo.ProductType.Docfa)
        DBDocfa.Password = LicenseManager.ProductSettings.Current.GetProductInfo(LicenseManager.ProductInfo.ProductType.Docfa).DatabasePassword
    End Sub

    Public Class CAT_PlanimetrieImport
        Public Const _TableName As String = "CAT_PlanimetrieImport"
        Public Const _IDImport As String = "IDImport"
        Public Const _DataImportazione As String = "DataImportazione"
        Public Const _NumeroRighe As String = "NumeroRighe"
    End Class

    Public Class CAT_Planimetrie
        Public Const _TableName As String = "CAT_Planimetrie"
        Public Const _IDPlanimetria As String = "IDPlanimetria"
        Public Const _fIDImport As String = "fIDImport"
    End Class

End Class
