' Edits a single payment method for a detail screen and notifies its observers after each change.
' The controller owns one long-lived unit of work: Read loads the record into it, the Wijzig
' methods change that object in memory, and Update or Delete commit the changes. Cancel throws
' away pending changes and reloads the record. The navigation methods take their order from the
' list controller's cache. After each commit, that cache is patched so that list views stay in
' step with this form.
Imports Garrofen.Data
Imports Garrofen.Data.Models

Namespace Controllers

    Public Class BetaalwijzeBeheerController

        Inherits Observable(Of Data.Models.Betaalwijze, ViewUpdateArgs)

        Implements IDisposable

        ''' <summary>
        ''' Created in the constructor and owned by this instance until Dispose, so uncommitted
        ''' edits build up here between Read and Update.
        ''' </summary>
        Private _UnitOfWork As UnitOfWork
        Private varBetaalwijze As Garrofen.Data.Models.Betaalwijze

#Region "properties"

        Public Overrides Function GetObservableObject() As Garrofen.Data.Models.Betaalwijze
            Return varBetaalwijze
        End Function

        Public Property Betaalwijze() As Garrofen.Data.Models.Betaalwijze
            Get
                Return varBetaalwijze
            End Get
            Set
                varBetaalwijze = Value
            End Set
        End Property

#End Region

#Region "navigation"

        ''' <summary>
        ''' The unit of work is cancelled before reloading so the reload does not return the edited
        ''' object again. An ID of 0 means the record was never saved, so a new blank record
        ''' replaces it instead.
        ''' </summary>
        Public Sub Cancel()
            _UnitOfWork.Cancel()
            If varBetaalwijze.ID = 0 Then
                Create()
            Else
                Read(varBetaalwijze.ID)
            End If
        End Sub

        Public Sub GoToFirst()
            Read(BetaalwijzeLijstController.InstanceGet.FetchAll.FirstOrDefault.ID)
            Notify(varBetaalwijze, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))
        End Sub

        ''' <summary>
        ''' The position comes from the cached list's order. At the last item, Math.Min keeps the
        ''' index on that item. If the current ID is not in the list, FindIndex returns -1 and -1 +
        ''' 1 = 0, so the first item is read.
        ''' </summary>
        Public Sub GoToNext()
            Dim lijst As List(Of Garrofen.Data.Models.Betaalwijze) = BetaalwijzeLijstController.InstanceGet.GetObservableObject
            If lijst.Count = 0 Then
                'Do nothing
            Else
                Dim index As Integer = lijst.FindIndex(Function(a) a.ID = Betaalwijze.ID)
                Read(lijst.Item(Math.Min(lijst.Count - 1, index + 1)).ID)
                Notify(varBetaalwijze, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
            End If
        End Sub

        ''' <summary>
        ''' Works the same way as GoToNext. Math.Max clamps the result at 0, so both the first item
        ''' and an unknown ID (index -1 gives -2, clamped to 0) read the first item.
        ''' </summary>
        Public Sub GoToPrev()
            Dim lijst As List(Of Garrofen.Data.Models.Betaalwijze) = BetaalwijzeLijstController.InstanceGet.GetObservableObject
            If lijst.Count = 0 Then
                'Do nothing
            Else
                Dim index As Integer = lijst.FindIndex(Function(a) a.ID = Betaalwijze.ID)
                Read(lijst.Item(Math.Max(0, index - 1)).ID)
                Notify(varBetaalwijze, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
            End If
        End Sub

        Public Sub GoToLast()
            Read(BetaalwijzeLijstController.InstanceGet.FetchAll.LastOrDefault.ID)
            Notify(varBetaalwijze, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))
        End Sub

#End Region

#Region "CRUD"

        ''' <summary>
        ''' The copy is loaded through a separate, short-lived unit of work rather than taken from
        ''' the object being edited. Clearing its ID (0 for an Integer key) makes it a new record,
        ''' so Cancel creates a blank one and Update checks the create right instead of the edit
        ''' right.
        ''' </summary>
        Public Sub CopyBetaalwijze()
            Dim kopie As Garrofen.Data.Models.Betaalwijze = Nothing

            kopie = ReadBetaalwijze(varBetaalwijze.ID)
            kopie.ID = Nothing

            varBetaalwijze = kopie
            Notify(Betaalwijze, New ViewUpdateArgs(True, CrudActie.Read, "Copy", ""))

        End Sub

        Public Sub Create()

            varBetaalwijze = New Garrofen.Data.Models.Betaalwijze

            Notify(varBetaalwijze, New ViewUpdateArgs(True, CrudActie.Create, "Create()", Nothing))
        End Sub

        ''' <summary>
        ''' Unlike the text setters at the end of the class, the checkbox setters notify observers
        ''' so the view can redraw dependent controls.
        ''' </summary>
        Public Sub WijzigReferenceRequired(checked As Boolean)

            varBetaalwijze.ReferenceRequired = checked

            Notify(varBetaalwijze, New ViewUpdateArgs(True, CrudActie.None, "WijzigReferenceRequired()", checked))
        End Sub

        ''' <summary>
        ''' Provider and terminal are mutually exclusive. Checking this option clears
        ''' UseForPaymentTerminal. Unchecking it leaves the terminal flag unchanged, so both flags
        ''' can end up False.
        ''' </summary>
        Public Sub WijzigUseForPaymentProvider(checked As Boolean)

            varBetaalwijze.UseForPaymentProvider = checked
            If (checked) Then
                varBetaalwijze.UseForPaymentTerminal = False
            End If

            Notify(varBetaalwijze, New ViewUpdateArgs(True, CrudActie.None, "WijzigUseForPaymentProvider()", checked))
        End Sub

        ''' <summary>
        ''' Mirrors WijzigUseForPaymentProvider: checking the terminal option clears the provider
        ''' flag.
        ''' </summary>
        Public Sub WijzigUseForPaymentTerminal(checked As Boolean)

            varBetaalwijze.UseForPaymentTerminal = checked
            If (checked) Then
                varBetaalwijze.UseForPaymentProvider = False
            End If

            Notify(varBetaalwijze, New ViewUpdateArgs(True, CrudActie.None, "WijzigUseForPaymentTerminal()", checked))
        End Sub

        Public Function NeedsSave() As Boolean
            Return _UnitOfWork.NeedsSave()
        End Function

        ''' <summary>
        ''' The local variable hides the field; SetBetaalwijze is what assigns the field. If the ID
        ''' is not found, the field becomes Nothing and no notification is sent.
        ''' </summary>
        Public Sub Read(id As Integer)

            Dim varBetaalwijze As Garrofen.Data.Models.Betaalwijze = _UnitOfWork.Betaalwijze.FindById(id)
            SetBetaalwijze(varBetaalwijze)

        End Sub

        ''' <summary>
        ''' Uses its own unit of work, which is disposed before the object is returned, so the
        ''' result is independent of this controller's pending edits.
        ''' </summary>
        Public Shared Function ReadBetaalwijze(id As Integer) As Garrofen.Data.Models.Betaalwijze

            Dim varBetaalwijze As Garrofen.Data.Models.Betaalwijze

            Using _UnitOfWork As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)
                varBetaalwijze = _UnitOfWork.Betaalwijze.FindById(id)
            End Using

            Return varBetaalwijze

        End Function

        ''' <summary>
        ''' Reads from the caller's unit of work without tracking and skips soft-deleted rows, those
        ''' whose IsDeleted is set.
        ''' </summary>
        Public Shared Function ReadBetaalwijzen(UnitOfWork As Garrofen.Data.Interfaces.IUnitOfWork) As List(Of Garrofen.Data.Models.Betaalwijze)

            Return (From b In UnitOfWork.Betaalwijze.AsNoTracking Where b.IsDeleted Is Nothing).ToList

        End Function

        Public Sub SetBetaalwijze(Betaalwijze As Garrofen.Data.Models.Betaalwijze)

            varBetaalwijze = Betaalwijze
            If varBetaalwijze IsNot Nothing Then
                Notify(varBetaalwijze, New ViewUpdateArgs(True, CrudActie.Read, "SetBetaalwijze()", Betaalwijze))
            End If
        End Sub

        ''' <summary>
        ''' The ID decides which right is required: 0 needs the create right, any other value needs
        ''' the edit right. The check throws before anything is written.
        ''' </summary>
        Public Sub Update()

            If varBetaalwijze.ID <> 0 AndAlso GebruikerBeheerController.ActieToegestaan("Stamgegevens.Betaalwijzen.Wijzigen") = False Then
                Throw New Exception("U heeft geen rechten om betaalwijzen aan te passen.")
            End If

            If varBetaalwijze.ID = 0 AndAlso GebruikerBeheerController.ActieToegestaan("Stamgegevens.Betaalwijzen.Nieuw") = False Then
                Throw New Exception("U heeft geen rechten om betaalwijzen aan te maken.")
            End If

            _UnitOfWork.Betaalwijze.Update(varBetaalwijze)
            _UnitOfWork.Commit()

            Notify(varBetaalwijze, New ViewUpdateArgs(True, CrudActie.Update, "Update()", Nothing))
            ' The list cache receives a fresh copy read through a separate unit of work, not the
            ' object this form keeps editing.
            BetaalwijzeLijstController.InstanceGet.Notify(ReadBetaalwijze(Betaalwijze.ID), CrudActie.Update)

        End Sub

        ''' <summary>
        ''' Only the delete right is checked. The list controller is then told to remove its cache
        ''' entry with the same ID.
        ''' </summary>
        Public Sub Delete()

            If GebruikerBeheerController.ActieToegestaan("Stamgegevens.Betaalwijzen.Verwijderen") = False Then
                Throw New Exception("U heeft geen rechten om betaalwijzen te verwijderen.")
            End If

            _UnitOfWork.Betaalwijze.Delete(varBetaalwijze)
            _UnitOfWork.Commit()

            Notify(varBetaalwijze, New ViewUpdateArgs(True, CrudActie.Delete, "Delete()", Nothing))
            BetaalwijzeLijstController.InstanceGet.Notify(Betaalwijze, CrudActie.Delete)

        End Sub

#End Region

        Public Sub New()

            MyBase.New()

            _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)

        End Sub

#Region "IDisposable Support"
        Private disposedValue As Boolean ' Voor detectie van overbodige aanroepen

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    If _UnitOfWork IsNot Nothing Then
                        _UnitOfWork.Dispose()
                        _UnitOfWork = Nothing
                    End If
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' Deze code wordt door Visual Basic toegevoegd om het object dispose-bare goed te implementeren.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Voeg deze code niet toe aan een methode onderdrukken. Voeg opschoncode toe aan de methode Dispose (disposing As Boolean) hierboven.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

        ''' <summary>
        ''' The setters from here down change the record in memory only and send no notification.
        ''' The change is saved on the next Update.
        ''' </summary>
        Public Sub WijzigTerminalIP(text As String)
            varBetaalwijze.TerminalIp = text
        End Sub

        Public Sub WijzigTerminalPort(v As Integer)
            varBetaalwijze.TerminalPort = v
        End Sub

        Public Sub WijzigTerminalID(text As String)
            varBetaalwijze.TerminalId = text
        End Sub

        Public Sub WijzigTerminalManagementSystemID(v As String)
            varBetaalwijze.TerminalManagementSystemId = v
        End Sub
        Public Sub WijzigNaam(naam As String)
            varBetaalwijze.Naam = naam
        End Sub
        Public Sub WijzigDagboekcode(code As String)
            varBetaalwijze.DagboekCode = code
        End Sub
        Public Sub WijzigGrootboekrekening(grootboekrekening As Integer?)
            varBetaalwijze.Grootboekrekening = grootboekrekening
        End Sub
        Public Sub WijzigKruispost(kruispost As Integer?)
            varBetaalwijze.KruispostRekening = kruispost
        End Sub

    End Class

End Namespace
