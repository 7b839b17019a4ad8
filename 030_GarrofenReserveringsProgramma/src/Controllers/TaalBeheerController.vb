' Edits a single language record (Taal), held in varTaal, through an injected unit of work and
' notifies observers after each step. The expected order is Create, or Read/SetTaalen, to load
' varTaal, then WijzigOmschrijving, then Update or Delete. Cancel reverts by starting fresh or
' re-reading the stored row. The language with ID 1 can be neither updated nor deleted. Disposing
' the controller also disposes both injected objects.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models

Namespace Controllers
    Public Class TaalBeheerController
        Inherits Observable(Of Taal, ViewUpdateArgs)
        Implements IDisposable

        ''' <summary>
        ''' Nothing until Create, Read or SetTaalen runs; every other instance method dereferences
        ''' it.
        ''' </summary>
        Private varTaal As Taal
        Private _updateChannels As IUpdateChannelsHelper
        Private _unitOfWork As IUnitOfWork

        Public Sub New(updateChannels As IUpdateChannelsHelper, unitOfWork As IUnitOfWork)
            _updateChannels = updateChannels
            _unitOfWork = unitOfWork
        End Sub
        Public Overrides Function GetObservableObject() As Taal
            Return varTaal
        End Function 'GetObservableObject

        Public Function FetchAll() As List(Of Taal)
            Return (From t In _unitOfWork.Taal.FindAll Select t).ToList
        End Function
        Public Sub [Create]()
            varTaal = New Taal
            Notify(varTaal, New ViewUpdateArgs(True, CrudActie.Create, "Create()", varTaal.Omschrijving))
        End Sub
        Public Sub Read(ByVal id As Integer)
            SetTaalen(_unitOfWork.Taal.FindById(id))
        End Sub
        ''' <summary>
        ''' Reads Omschrijving for the notification, so the passed Taal must not be Nothing.
        ''' </summary>
        Public Sub SetTaalen(ByVal Taal As Taal)
            varTaal = Taal
            Notify(varTaal, New ViewUpdateArgs(True, CrudActie.Read, "SetTaalen()", varTaal.Omschrijving))
        End Sub 'SetTaalen
        Public Sub Delete()
            ' ID 1 is the protected language also returned by GetNederland.
            If varTaal.ID = 1 Then
                Throw New NederlandDeleteException(My.Resources.ControllerStrings.HetTaalNederTaalMagNietVerwijderdWorden)
            End If
            _unitOfWork.Taal.Remove(varTaal)
            _unitOfWork.Commit()

            ' Observers receive the removed object with an empty description.
            Notify(varTaal, New ViewUpdateArgs(True, CrudActie.Delete, "Delete()", ""))
        End Sub 'Delete
        Public Sub Cancel()
            ' An ID of 0 is treated as unsaved, so edits are discarded by starting a new Taal;
            ' otherwise the stored row is re-read, which also notifies.
            If varTaal.ID = 0 Then
                [Create]()
            Else
                Read(varTaal.ID)
            End If
        End Sub 'Cancel
        Public Sub WijzigOmschrijving(ByVal omschrijving As String)
            ' Changes only the in-memory object; nothing is stored until Update commits.
            varTaal.Omschrijving = omschrijving
        End Sub
        ''' <summary>
        ''' Uses its own short-lived unit of work, independent of the injected one.
        ''' </summary>
        Public Shared Function GetNederland() As Taal
            Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return unitOfWork.Taal.FindById(1)
            End Using
        End Function

        Private disposedValue As Boolean

        ''' <summary>
        ''' disposedValue ensures the injected objects are disposed once even if Dispose is called
        ''' repeatedly.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    _unitOfWork?.Dispose()
                    _updateChannels?.Dispose()
                End If

            End If
            disposedValue = True
        End Sub

        Public Sub [Dispose]() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

        Public Sub Update()
            If varTaal.ID = 1 Then
                Throw New NederlandDeleteException(My.Resources.ControllerStrings.HetTaalNederTaalMagNietGewijzigdWorden)
            End If
            Try
                _unitOfWork.Taal.Update(varTaal)
                _unitOfWork.Commit()
            Catch ex As Exception
                Throw
            End Try

            ' The first Park row decides whether the change is pushed to the platform channel.
            Dim toepassing = _unitOfWork.Park.FindAll.FirstOrDefault()

            If toepassing.GarrofenPlatformClient Then
                ' Blocks until the channel update finishes, so observers are notified only after
                ' it.
                AsyncHelpers.RunSync(Async Function()
                                         Await _updateChannels.UpdateLanguage(New Channel() {Channel.GarrofenPlatform}, varTaal.ID)
                                     End Function)
            End If

            Notify(varTaal, New ViewUpdateArgs(True, CrudActie.Update, "Update()", varTaal.Omschrijving))
        End Sub
    End Class 'TaalBeheerController
End Namespace
