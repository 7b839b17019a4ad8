' Holds one Land record in memory for editing and notifies observers after every change. Read
' loads the record with its LandOmschrijving rows from a short-lived unit of work. If a record is
' already loaded, Read first writes it back through Update, so switching records saves pending
' edits. The Wijzig methods only change the object in memory. Nothing reaches the database until
' Update, which saves the descriptions and the record, commits, and may then push the country to
' the platform channel.
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class LandBeheerController
    Inherits Observable(Of Land, ViewUpdateArgs)

    Private varLand As Land
    ''' <summary>
    ''' Resolved once per controller instance from the shared root container.
    ''' </summary>
    Private _updateChannels As IUpdateChannelsHelper = Unity.UnityContainerExtensions.Resolve(Of IUpdateChannelsHelper)(Garrofen.[Shared].Container.RootContainer)

    Public Sub Read(id As Integer)

        ' Saving here keeps edits to the previous record from being lost when varLand is replaced.
        If varLand IsNot Nothing Then Update()

        Using myUOW As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            ' FirstOrDefault gives Nothing for an unknown id, and observers are still notified.
            ' The Wijzig methods and Update need a loaded record, and the next Read then skips the
            ' save.
            varLand = myUOW.Land.IncludeOptimizedByPath("LandOmschrijving").AsQueryable _
                .Where(Function(l) l.ID = id) _
                .Select(Function(l) l).FirstOrDefault
        End Using


        ' The loaded id goes with the notification, and the CrudActie is None.
        Notify(varLand, New ViewUpdateArgs(False, CrudActie.None, "Read()", id))
    End Sub

#Region "Eigenschappen"
    ''' <summary>
    ''' Each Wijzig method sets one property and notifies with its method name and the new value,
    ''' without saving anything.
    ''' </summary>
    Public Sub WijzigLandCodeTweeLetterig(landcode As String)
        varLand.LandcodeTweeLetterig = landcode
        Notify(varLand, New ViewUpdateArgs(False, CrudActie.None, "WijzigLandCodeTweeLetterig()", landcode))
    End Sub

    Public Sub WijzigLandLocale(locale As String)
        varLand.LandLocale = locale
        Notify(varLand, New ViewUpdateArgs(False, CrudActie.None, "WijzigLandLocale()", locale))
    End Sub

    Public Sub WijzigNaam(text As String)
        varLand.Landnaam = text
        Notify(varLand, New ViewUpdateArgs(False, CrudActie.None, "WijzigNaam()", text))
    End Sub

    Public Sub WijzigVeltetroCode(text As String)
        varLand.LandcodeVeltetro = text
        Notify(varLand, New ViewUpdateArgs(False, CrudActie.None, "WijzigVeltetroCode()", text))
    End Sub

    Public Sub WijzigVrijveld(text As String)
        varLand.Vrijveld = text
        Notify(varLand, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld()", text))
    End Sub

    Public Sub WijzigTaal(id As Integer?)
        varLand.TaalID = id
        Notify(varLand, New ViewUpdateArgs(False, CrudActie.None, "WijzigTaal()", id))
    End Sub

    Public Sub WijzigLandCode(landcode As String)
        varLand.Landcode = landcode
        Notify(varLand, New ViewUpdateArgs(False, CrudActie.None, "WijzigLandCode()", landcode))
    End Sub

    ''' <summary>
    ''' Changes the first description whose Taal matches. If none matches, it adds a new description
    ''' linked to this record's ID and that language before setting the text.
    ''' </summary>
    Public Sub WijzigOmschrijving(taal As Integer, omschrijving As String)

        Dim myLandOmschrijving As LandOmschrijving = Nothing
        For Each item As LandOmschrijving In varLand.LandOmschrijving
            If item.Taal = taal Then
                myLandOmschrijving = item
                Exit For
            End If
        Next

        If myLandOmschrijving Is Nothing Then
            myLandOmschrijving = New LandOmschrijving
            varLand.LandOmschrijving.Add(myLandOmschrijving)
            myLandOmschrijving.Taal = taal
            myLandOmschrijving.Land = varLand.ID
        End If

        myLandOmschrijving.Omschrijving = omschrijving

        Notify(varLand, New ViewUpdateArgs(False, CrudActie.None, "WijzigOmschrijving()", omschrijving))
    End Sub

#End Region

    Public Overrides Function GetObservableObject() As Land
        Return varLand
    End Function

    Public Sub Update()

        Using myUOW As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            ' The descriptions are taken off the record and updated one by one, so Land.Update
            ' receives the record without the collection. The list is not put back, so
            ' varLand.LandOmschrijving stays Nothing until the next Read.
            Dim myTempLandOmschrijvingen As IList(Of LandOmschrijving) = varLand.LandOmschrijving
            varLand.LandOmschrijving = Nothing
            For Each loms In myTempLandOmschrijvingen
                myUOW.LandOmschrijving.Update(loms)
            Next

            myUOW.Land.Update(varLand)

            ' A single Commit saves the description updates and the record update together.
            myUOW.Commit()

            ' The platform push runs only after the commit and only when the park setting enables
            ' it. RunSync blocks until the async call finishes.
            If OnlineInstellingenBeheerController.InstanceGet().Park.GarrofenPlatformClient Then

                AsyncHelpers.RunSync(Async Function()
                                         Await _updateChannels.UpdateCountry({Channel.GarrofenPlatform}, varLand.ID)
                                     End Function)

            End If

        End Using

    End Sub
End Class
