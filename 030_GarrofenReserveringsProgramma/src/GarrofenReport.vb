' Hidden report parameters carry a database id and user name into the report. When the report
' engine asks for data, it reads them back, looks up that database through the services gateway,
' and points the resolved connection-string holder at its server and catalog.
Imports DevExpress.XtraReports.UI
Imports Garrofen.Shared
Imports Garrofen.Gateways.Interfaces.GarrofenServices
Imports Garrofen.Data.Interfaces

Public Class GarrofenReport
    Inherits XtraReport

    Private _DatabaseId As Integer?
    Public Property DatabaseId As Integer?
        Get
            Return _DatabaseId
        End Get
        Set(value As Integer?)
            _DatabaseId = value
            ' Each set adds a hidden Integer parameter named DatabaseId, which the
            ' DataSourceDemanded handler reads back by name.
            Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Name = "DatabaseId", .Type = GetType(Integer), .Visible = False, .Value = Me.DatabaseId})
        End Set
    End Property

    Private _Username As String
    Public Property Username As String
        Get
            Return _Username
        End Get
        Set(value As String)
            _Username = value
            Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Name = "Username", .Type = GetType(String), .Visible = False, .Value = Me.Username})
        End Set
    End Property

    Protected Sub GarrofenReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        ' A missing parameter gives Nothing, which CInt turns into 0, so the lookup below is
        ' skipped.
        Dim parameterDatabaseId As Integer = CInt(Me.Parameters.Item("DatabaseId")?.Value)
        Dim parameterUsername As String = CStr(Me.Parameters.Item("Username")?.Value)

        ' A zero id leaves the holder's current connection settings unchanged.
        If parameterDatabaseId <> 0 Then
            Dim garrofenServicesGateway As IGarrofenServicesGateway = AppDependencyResolver.Current.GetService(Of IGarrofenServicesGateway)()
            Dim haveConnectionString As IHaveConnectionString = AppDependencyResolver.Current.GetService(Of IHaveConnectionString)()

            Dim Database As Database = garrofenServicesGateway.GetDatabase(parameterUsername, parameterDatabaseId)
            ' Placeholder 1 fills both Initial Catalog and User ID, so the login name equals the
            ' database name; the decrypted password sits inside single quotes.
            Dim connectionString = String.Format("Data Source={0};Initial Catalog={1};Integrated Security=False;User ID={1};Password='{2}'", Database.Server, Database.Name, Cryptography.Decrypt(Database.Password, Nothing))
            haveConnectionString.ConnectionString = connectionString
            haveConnectionString.Database = Database.Name
            haveConnectionString.Server = Database.Server
        End If
    End Sub

End Class
