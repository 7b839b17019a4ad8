' Decides which plugins the program offers, based on the licensed modules, the database name and
' the settings. Callers get the one shared instance through InstanceGet, which creates it lazily
' under a lock. Each Get method builds a new list on every call, so callers never share plugin
' objects.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Reserveringsprogramma.Api
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Reserveringsprogramma.Talrora

''' <summary>
''' Deze versie laadt alle plugins zelf in dit project
''' </summary>
Public Class PluginController

    Private Shared _instance As PluginController
    Private Shared ReadOnly _lock As New Object()

    Public Function GetReserveringPlugins(settings As Instelling) As List(Of IGarrofenPluginReservering)
        Dim list = New List(Of IGarrofenPluginReservering)()

        ' LongStay plugins need both the licence module and a database name that contains the
        ' substring, matched case-sensitively.
        If LicentiecodeController.IsModuleActive(GarrofenModule.LongStay) AndAlso
           DatabaseController.DatabaseName.Contains("Talrora") Then
            list.Add(New PluginGarrofenReserveringLongStay())
        End If

        ' When the module is active, exactly one of two plugins is added: ADW if the user name is
        ' null, empty or whitespace, otherwise Veltetro. AndAlso means settings is read only when
        ' the module is active.
        If LicentiecodeController.IsModuleActive(GarrofenModule.Veltetro) AndAlso
           String.IsNullOrWhiteSpace(settings.VeltetroBenutzername) Then
            list.Add(New PluginGarrofenADW())
        ElseIf LicentiecodeController.IsModuleActive(GarrofenModule.Veltetro) Then
            list.Add(New PluginGarrofenVeltetro())
        End If

        If LicentiecodeController.IsModuleActive(GarrofenModule.Daldavex) Then
            list.Add(New PluginGarrofenDaldavex())
        End If

        Return list
    End Function

    Public Function GetMainPlugins() As List(Of IGarrofenPluginMain)
        Dim list = New List(Of IGarrofenPluginMain)()

        If LicentiecodeController.IsModuleActive(GarrofenModule.LongStay) AndAlso
           DatabaseController.DatabaseName.Contains("Talrora") Then
            list.Add(New PluginGarrofenProlongatie())
        End If

        Return list
    End Function

    ''' <summary>
    ''' The constructor is private, so instances come only from InstanceGet.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared Function InstanceGet() As PluginController
        ' The outer check skips the lock once the instance exists. The inner check stops a thread
        ' that waited on the lock from creating a second instance.
        If _instance Is Nothing Then
            SyncLock _lock

                If _instance Is Nothing Then
                    _instance = New PluginController()
                    _instance.LoadPlugins()
                End If
            End SyncLock
        End If

        Return _instance
    End Function

    Private Function LoadPlugins() As List(Of IGarrofenPlugin)
        Dim plugins = New List(Of IGarrofenPlugin)()
        Try
            If LicentiecodeController.IsModuleActive(GarrofenModule.LongStay) Then
                plugins.Add(New PluginGarrofenProlongatie())
                plugins.Add(New PluginGarrofenReserveringLongStay())
            End If
            If LicentiecodeController.IsModuleActive(GarrofenModule.Veltetro) Then
                plugins.Add(New PluginGarrofenADW())
            End If
            If LicentiecodeController.IsModuleActive(GarrofenModule.Daldavex) Then
                plugins.Add(New PluginGarrofenDaldavex())
            End If
        Catch ex As Exception
            ' Any exception during the licence checks yields an empty list rather than a partial
            ' one.
            plugins.Clear()
        End Try

        Return plugins
    End Function
End Class
