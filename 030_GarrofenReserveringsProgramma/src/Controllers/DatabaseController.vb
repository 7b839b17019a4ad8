' Holds the database connection settings in shared fields and runs schema upgrades. Setting
' ConnectionString is the single entry point: it resets the settings and language singletons,
' derives the database name and an Entity Framework connection string, and pushes the value into
' the dependency container when one exists. The UpgradeDatabase overloads run a list of DbUpdate
' steps inside one SQL transaction, and UpgradeDatabaseIfneeded asks DbUpdates which steps the
' stored version still needs.
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports Unity

Namespace Controllers
Public Class DatabaseController
    ''' <summary>
    ''' Shared state written only by the ConnectionString setter; it stays Nothing until that setter
    ''' runs.
    ''' </summary>
    Private Shared varConnectionString As String
    Private Shared varConnectionStringEF As String
    Private Shared varDBNaam As String

    Public Shared ReadOnly Property ConnectionStringEF() As String
        Get
            Return ConnectionString
        End Get
    End Property

    Public Shared Property ConnectionString() As String
        Get
            Return varConnectionString
        End Get
        Set(ByVal value As String)
            'Reset de singletons met een connectionstring zodat deze opnieuw worden aangemaakt
            InstellingenBeheerController.Reset()
            OnlineInstellingenBeheerController.Reset()
            TaalLijstController.Reset()

            Dim DBUserNameAndPassword As New NameValueCollection
            ' The raw value is stored as given, and the data source rewrite below only reaches the
            ' Entity Framework string.
            varConnectionString = value

            Dim sqlCon = New SqlConnectionStringBuilder(varConnectionString)
            sqlCon.PersistSecurityInfo = False
            ' A DataSource of "." becomes "(local)", and ".\SQLEXPRESS" in any letter case becomes
            ' "(local)\sqlexpress"; other servers pass through unchanged.
            If (sqlCon.DataSource = ".") Then
                sqlCon.DataSource = "(local)"
            ElseIf (sqlCon.DataSource.ToLower = ".\sqlexpress") Then
                sqlCon.DataSource = "(local)\sqlexpress"
            End If

            varDBNaam = sqlCon.InitialCatalog

            Dim sbuilder = New System.Data.Entity.Core.EntityClient.EntityConnectionStringBuilder() With
            {
                .Provider = "System.Data.SqlClient",
                .Metadata = "res://*/EntityModel.Garrofen.csdl|res://*/EntityModel.Garrofen.ssdl|res://*/EntityModel.Garrofen.msl",
                .ProviderConnectionString = sqlCon.ConnectionString
            }
            varConnectionStringEF = sbuilder.ToString


            ' Without a root container the push is skipped, so a value set before the container is
            ' built never reaches IHaveConnectionString.
            If (Garrofen.[Shared].Container.RootContainer IsNot Nothing) Then
                Dim databaseStringHolder = Garrofen.[Shared].Container.RootContainer.Resolve(Of Data.Interfaces.IHaveConnectionString)()
                databaseStringHolder.ConnectionString = DatabaseController.ConnectionString
            End If

        End Set

    End Property

    Public Shared ReadOnly Property DatabaseName As String
        Get
            Return varDBNaam
        End Get
    End Property

    Public Shared Property DatabaseOpen As Boolean

    Public Shared Sub UpgradeDatabase(updates As List(Of DbUpdate), connectionString As String)
        Try
            ' An empty list opens no connection at all.
            If (updates.Count > 0) Then
                Using con As New SqlConnection(connectionString)
                    con.Open()

                    ' All steps share one transaction, so if any step throws, the rollback also
                    ' undoes the earlier steps and the error is rethrown.
                    Dim transaction = con.BeginTransaction

                    Try
                        For Each update In updates
                            update.VoerDatabaseWijzingenDoor(con, transaction, False)
                        Next

                        transaction.Commit()

                    Catch ex As Exception
                        transaction.Rollback()

                        Throw
                    End Try
                End Using
            End If
        Catch ex As Exception
            ' DatabaseException has no inner-exception constructor, so the original error and its
            ' stack trace survive only as text in the message.
            Throw New DatabaseException(
                String.Format("Er is een fout opgetreden bij het upgraden van de database: {0}", ex.ToString))
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the overload above, but it uses the shared ConnectionString and passes isBackup
    ''' to every step.
    ''' </summary>
    Public Shared Sub UpgradeDatabase(updates As List(Of DbUpdate), isBackup As Boolean)
        Try
            If (updates.Count > 0) Then
                Using con As New SqlConnection(ConnectionString)
                    con.Open()

                    Dim transaction = con.BeginTransaction

                    Try
                        For Each update In updates
                            update.VoerDatabaseWijzingenDoor(con, transaction, isBackup)
                        Next

                        transaction.Commit()

                    Catch ex As Exception
                        transaction.Rollback()

                        Throw
                    End Try
                End Using
            End If
        Catch ex As Exception
            Throw New DatabaseException(String.Format("Er is een fout opgetreden bij het upgraden van de database: {0}", ex.ToString))
        End Try
    End Sub

    Public Shared Sub UpgradeDatabaseIfneeded(isBackup As Boolean)
        Dim dbu = New DbUpdates()
        ' The version that InstellingenBeheerController has stored decides the list, and an empty
        ' list means nothing is opened.
        UpgradeDatabase(dbu.GetNeededUpdates(InstellingenBeheerController.ReadVersie), isBackup)
    End Sub
End Class
End Namespace
