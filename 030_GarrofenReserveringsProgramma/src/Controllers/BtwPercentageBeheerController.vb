' Manages VAT percentage records through one process-wide controller instance. It holds a shared
' cache of every record, loaded once through its unit of work, and answers lookups by ID, by
' current rate or by date from that cache. It also holds one current record that observers are
' notified about. Callers Create or Read a record, change it with the Wijzig methods, then call
' Update or Delete; each write clears the cache so the next FetchAll reloads from the database.
Imports Garrofen.Data
Imports Garrofen.Data.Models

Namespace Controllers

    Public Class BtwPercentageBeheerController
        Inherits Observable(Of BtwPercentage, ViewUpdateArgs)
        Implements IDisposable

        ''' <summary>
        ''' A single lock guards both creating the singleton and filling the cache.
        ''' </summary>
        Private Shared varLock As New Object
        Private varPercentage As BtwPercentage
        Private Shared varController As BtwPercentageBeheerController

        Private _UnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
        ''' <summary>
        ''' Shared, so clearing it from any instance or from ResetCache forces a reload for every
        ''' caller.
        ''' </summary>
        Private Shared varCache As Dictionary(Of Integer, BtwPercentage)


        Private Sub New()

        End Sub

        ''' <summary>
        ''' Creates the instance lazily under the lock; after ResetCache the next call builds a
        ''' fresh instance with a new unit of work.
        ''' </summary>
        Public Shared Function InstanceGet() As BtwPercentageBeheerController

            SyncLock varLock
                If varController Is Nothing Then
                    varController = New BtwPercentageBeheerController()
                End If
            End SyncLock

            Return varController
        End Function

        ''' <summary>
        ''' Dropping cache and instance together means the next InstanceGet and FetchAll start from
        ''' scratch and reread the database.
        ''' </summary>
        Public Shared Sub ResetCache()
            SyncLock varLock
                varCache = Nothing
                varController = Nothing
            End SyncLock
        End Sub

        Public Overrides Function GetObservableObject() As BtwPercentage
            Return Me.varPercentage
        End Function

        Public Shared Function FetchByID(btw As Integer) As BtwPercentage
            ' The dictionary indexer throws KeyNotFoundException when no record has the given ID.
            Return BtwPercentageBeheerController.InstanceGet().FetchAll().Item(btw)
        End Function

        ''' <summary>
        ''' Linear scan comparing PercentageHuidig exactly; returns the first match in dictionary
        ''' order, or Nothing when no record has that rate.
        ''' </summary>
        Public Shared Function FetchByTarief(tarief As Decimal) As BtwPercentage
            For Each btw In InstanceGet().FetchAll()
                If btw.Value.PercentageHuidig = tarief Then
                    Return btw.Value
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Double-checked locking: the outer test skips the lock once the cache exists, and the
        ''' inner test stops a thread that waited on the lock from loading again; Add throws if two
        ''' records share an ID.
        ''' </summary>
        Public Function FetchAll() As Dictionary(Of Integer, BtwPercentage)
            If varCache Is Nothing Then
                SyncLock varLock
                    If varCache Is Nothing Then
                        varCache = New Dictionary(Of Integer, BtwPercentage)
                        For Each btw In _UnitOfWork.BtwPercentage.FindAll()
                            varCache.Add(btw.ID, btw)
                        Next
                    End If
                End SyncLock
            End If
            Return varCache
        End Function

        Public Function GeldigeTarieven(datum As Date) As List(Of BtwPercentage)
            Dim result As New List(Of BtwPercentage)
            For Each btw In FetchAll()
                ' The record with ID 1 is always included; any other record only when its
                ' GeldigPercentage for the date is nonzero.
                If btw.Value.GeldigPercentage(datum) <> 0 OrElse btw.Value.ID = 1 Then
                    result.Add(btw.Value)
                End If
            Next
            Return result
        End Function

        Public Sub Create()
            varPercentage = New BtwPercentage
            Notify(varPercentage, New ViewUpdateArgs(True, CrudActie.Create, "Create"))
        End Sub

        Public Sub Read(id As Integer)
            SetBtwPercentages(_UnitOfWork.BtwPercentage.FindById(id))
        End Sub

        ''' <summary>
        ''' Replaces the current record and sends its Omschrijving to observers along with the Read
        ''' action.
        ''' </summary>
        Sub SetBtwPercentages(btwPercentages As BtwPercentage)
            varPercentage = btwPercentages
            Notify(varPercentage, New ViewUpdateArgs(True, CrudActie.Read, "SetBtwPercentages", btwPercentages.Omschrijving))
        End Sub

        Public Sub Update()
            If Not IsNothing(varPercentage) Then
                Try
                    _UnitOfWork.BtwPercentage.Update(varPercentage)
                    ' Clearing the cache before the commit means later lookups reload and see the
                    ' change; observers are notified only after the commit returns without
                    ' throwing.
                    varCache = Nothing
                    _UnitOfWork.Commit()
                Catch ex As Exception
                    Throw
                End Try
                Notify(varPercentage, New ViewUpdateArgs(True, CrudActie.Update, "Update", varPercentage.Omschrijving))
            End If
        End Sub

        Public Sub Delete()
            ' The record is removed and committed at once, and the cache is cleared as in Update.
            _UnitOfWork.BtwPercentage.Remove(varPercentage)
            varCache = Nothing
            _UnitOfWork.Commit()
            Notify(varPercentage, New ViewUpdateArgs(True, CrudActie.Delete, "Delete"))
        End Sub

        Public Sub Cancel()
            ' An ID of 0 marks a record that was never read from the store, so a new blank one is
            ' made; otherwise the stored version is reread, discarding in-memory edits.
            If varPercentage.ID = 0 Then
                Create()
            Else
                Read(varPercentage.ID)
            End If
        End Sub


        ''' <summary>
        ''' The Wijzig methods only change the current record in memory; nothing is saved until
        ''' Update.
        ''' </summary>
        Public Sub WijzigOmschrijving(omschrijving As String)
            varPercentage.Omschrijving = omschrijving
        End Sub

        Public Sub WijzigPercentageHuidig(percentage As Decimal)
            varPercentage.PercentageHuidig = percentage
        End Sub

        Public Sub WijzigVanafDatum(vanaf As Nullable(Of Date))
            varPercentage.Vanaf = vanaf
        End Sub

        Public Sub WijzigPercentageVanaf(percentage As Nullable(Of Decimal))
            varPercentage.PercentageVanaf = percentage
        End Sub

        Public Sub WijzigGrootboekrekening(grootboek As Nullable(Of Integer))
            varPercentage.Grootboekrekening = grootboek
        End Sub

#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    ' Once disposed, the unit of work is set to Nothing, so later database calls
                    ' on this instance cannot use it.
                    If Not _UnitOfWork Is Nothing Then
                        _UnitOfWork.Dispose()
                        _UnitOfWork = Nothing
                    End If
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class
End Namespace
