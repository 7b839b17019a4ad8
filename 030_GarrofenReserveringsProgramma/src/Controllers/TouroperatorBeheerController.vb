' Controller behind a touroperator edit screen: it holds one Touroperator entity, loads it with
' its Prijzen, Voorraad, Costs and Actions collections, lets the view change fields and grid rows,
' and saves or deletes it. Observers of this Observable are notified after loads, navigation and
' most edits, and after a save or delete TouroperatorLijstController and
' ReserveringLijstController are notified too. Reads use short-lived UnitOfWork instances, while
' saving, deleting, cancelling and removing child rows go through the single _UnitOfWork field,
' which lives until Dispose. An ID of 0 marks a touroperator that is not yet stored, and that
' drives Cancel, the permission check in Update and how child rows are linked.
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Z.EntityFramework.Plus

Namespace Controllers
    Public Class TouroperatorBeheerController
        Inherits Observable(Of Touroperator, ViewUpdateArgs)
        Implements IDisposable
        ''' <summary>
        ''' Owned by this controller and disposed in Dispose; it collects the pending changes for
        ''' Update, Delete, RemoveKosten and RemoveActie, and Cancel and NeedsSave work on it.
        ''' </summary>
        Private _UnitOfWork As UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
        ''' <summary>
        ''' The entity being edited. It can be Nothing after Read with an unknown id, and every
        ''' Wijzig method dereferences it without a check.
        ''' </summary>
        Private varTouroperator As Touroperator
        Private disposedValue As Boolean
        Public Overrides Function GetObservableObject() As Touroperator
            Return varTouroperator
        End Function
        Public Property Touroperator As Touroperator
            Get
                Return varTouroperator
            End Get
            Set(value As Touroperator)
                varTouroperator = value
            End Set
        End Property

        ''' <summary>
        ''' Calls Cancel on the unit of work, then rebuilds the screen state: an unsaved
        ''' touroperator (Id 0) is replaced by a fresh empty one, and a stored one is reloaded from
        ''' the database, which also notifies observers.
        ''' </summary>
        Public Sub Cancel()
            _UnitOfWork.Cancel()
            If varTouroperator.Id = 0 Then
                Create()
            Else
                Read(varTouroperator.Id)
            End If

        End Sub

        Public Function AddPrijs() As Integer
            varTouroperator.Prijzen.AddNew()

        End Function
        Public Function AddVoorraad() As Integer
            varTouroperator.Voorraad.AddNew()

        End Function
        ''' <summary>
        ''' Takes the first entry of a fresh FetchAll from the list controller, while GoToNext and
        ''' GoToPrev step through the list that the list controller currently holds.
        ''' </summary>
        Public Sub GoToFirst()
            Dim reserveringen = TouroperatorLijstController.InstanceGet.FetchAll
            Read(reserveringen.FirstOrDefault.Id)
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))

        End Sub
        Public Sub GoToNext()
            Dim Touroperators As List(Of Touroperator) = TouroperatorLijstController.InstanceGet.GetObservableObject
            If Touroperators.Count = 0 Then Return
            ' FindIndex returns -1 when the current touroperator is not in the list, so index + 1
            ' is 0 and the first entry is read. Math.Min keeps the last entry selected when
            ' already at the end, e.g. Count 3 and index 2 reads index 2 again.
            Dim index As Integer = Touroperators.FindIndex(Function(a) a.Id = Touroperator.Id)
            Read(Touroperators.Item(Math.Min(Touroperators.Count - 1, index + 1)).Id)
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
        End Sub
        Public Sub GoToPrev()
            Dim Touroperators As List(Of Touroperator) = TouroperatorLijstController.InstanceGet.GetObservableObject
            If Touroperators.Count = 0 Then Return
            ' Math.Max clamps to the first entry, so at index 0, or when not found (index -1,
            ' giving -2), index 0 is read.
            Dim index As Integer = Touroperators.FindIndex(Function(a) a.Id = Touroperator.Id)
            Read(Touroperators.Item(Math.Max(0, index - 1)).Id)
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
        End Sub
        Public Sub GoToLast()
            Dim reserveringen = TouroperatorLijstController.InstanceGet.FetchAll
            Read(reserveringen.LastOrDefault.Id)
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))

        End Sub

        ''' <summary>
        ''' Reloads the current touroperator with its child collections and sets ID to 0, so the
        ''' next Update treats it as new and checks the "Nieuw" permission. Nothing is written until
        ''' Update is called.
        ''' </summary>
        Public Sub CopyTouroperator()
            Dim kopie As Touroperator = Nothing
            kopie = ReadTouroperator(varTouroperator.Id)
            kopie.ID = 0
            varTouroperator = kopie
            Notify(Touroperator, New ViewUpdateArgs(True, CrudActie.Read, "Copy", ""))
        End Sub

        ''' <summary>
        ''' A new entity has ID 0, so Update will link its cost and action rows through the
        ''' navigation property and Cancel will recreate it instead of reloading.
        ''' </summary>
        Public Sub Create()
            varTouroperator = New Touroperator
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.Create, "Create()", Nothing))

        End Sub

        Public Function NeedsSave() As Boolean
            Return _UnitOfWork.NeedsSave

        End Function

        ''' <summary>
        ''' SetTouroperator stores the result even when it is Nothing, but only notifies observers
        ''' for a found entity.
        ''' </summary>
        Public Sub Read(id As Integer)

            SetTouroperator(ReadTouroperator(id))

        End Sub

        ''' <summary>
        ''' Uses its own UnitOfWork, which is disposed before returning, so the entity comes back
        ''' detached from _UnitOfWork. IncludeOptimized from Z.EntityFramework.Plus loads the four
        ''' child collections with the parent. FirstOrDefault gives Nothing when no row has this id.
        ''' </summary>
        Public Shared Function ReadTouroperator(id As Integer) As Touroperator

            Dim gevonden As Touroperator
            Using uw As New UnitOfWork(DatabaseController.ConnectionStringEF)
                gevonden = uw.Touroperator.IncludeOptimized(Function(t) t.Prijzen).IncludeOptimized(Function(t) t.Voorraad).IncludeOptimized(Function(t) t.Costs).IncludeOptimized(Function(t) t.Actions).FirstOrDefault(Function(t) t.ID = id)
            End Using

            Return gevonden

        End Function
        ''' <summary>
        ''' Same query as the other overload, but on a unit of work passed in by the caller, which
        ''' keeps ownership of it and of the returned entity's tracking.
        ''' </summary>
        Public Shared Function ReadTouroperator(id As Integer, unitOfWork As IUnitOfWork) As Touroperator

            Dim gevonden As Touroperator
            gevonden = unitOfWork.Touroperator.IncludeOptimized(Function(t) t.Prijzen).IncludeOptimized(Function(t) t.Voorraad).IncludeOptimized(Function(t) t.Costs).IncludeOptimized(Function(t) t.Actions).FirstOrDefault(Function(t) t.ID = id)


            Return gevonden

        End Function
        Public Sub SetTouroperator(Touroperator As Touroperator)
            varTouroperator = Touroperator
            If varTouroperator Is Nothing Then
                Return
            End If
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.Read, "SetTouroperator()", Touroperator))
        End Sub

        ''' <summary>
        ''' The permission checks come first, so a refusal throws before anything is registered in
        ''' the unit of work. An ID other than 0 needs the "Wijzigen" permission, and ID 0 needs the
        ''' "Nieuw" permission.
        ''' </summary>
        Public Sub Update()

            If varTouroperator.ID <> 0 Then
                If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Touroperators.Wijzigen") Then
                    Throw New Exception("U heeft geen rechten om touroperators aan te passen.")
                End If
            Else
                If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Touroperators.Nieuw") Then
                    Throw New Exception("U heeft geen rechten om touroperators aan te maken.")
                End If
            End If

            ' For a stored touroperator each cost row is linked by setting the foreign key and
            ' clearing the navigation property. For a new one the key is still 0, so the row is
            ' linked through the navigation property to the entity that is saved in the same
            ' commit.
            For Each item In varTouroperator.Costs
                If varTouroperator.ID <> 0 Then
                    item.TouroperatorId = varTouroperator.ID
                    item.Touroperator = Nothing
                Else
                    item.Touroperator = varTouroperator
                End If
                _UnitOfWork.TouroperatorCosts.Update(item)

            Next item

            ' Action rows are linked the same way as the cost rows above before being registered
            ' in the unit of work.
            For Each item In varTouroperator.Actions
                If varTouroperator.ID <> 0 Then
                    item.TouroperatorId = varTouroperator.ID
                    item.Touroperator = Nothing
                Else
                    item.Touroperator = varTouroperator
                End If
                _UnitOfWork.TouroperatorActions.Update(item)

            Next item
            ' The touroperator itself is registered after its children, and a single Commit then
            ' writes all pending changes, including deletions from RemoveKosten and RemoveActie.
            _UnitOfWork.Touroperator.Update(varTouroperator)
            _UnitOfWork.Commit()
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.Update, "Update()", Nothing))
            ' Passes a copy freshly reloaded by ID to the list controller, so the list gets the
            ' state as committed, including the ID a new touroperator received. The reservation
            ' list is then notified with Nothing and CrudActie.None.
            TouroperatorLijstController.InstanceGet.Notify(ReadTouroperator(Touroperator.ID), CrudActie.Update)
            ReserveringLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
        End Sub

        ''' <summary>
        ''' An unsaved touroperator (ID 0) is skipped silently. A stored one needs the "Verwijderen"
        ''' permission and must not be referenced by any reservation's TouroperatorID, otherwise an
        ''' exception is thrown before anything is deleted.
        ''' </summary>
        Public Sub Delete()
            If varTouroperator.ID = 0 Then
                Return
            End If
            If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Touroperators.Verwijderen") Then
                Throw New Exception("U heeft geen rechten om touroperators te verwijderen.")
            End If
            If _UnitOfWork.Reservering.FindAll.Any(Function(t) t.TouroperatorID IsNot Nothing AndAlso t.TouroperatorID.Value = varTouroperator.ID) Then
                Throw New Exception("Touroperator wordt gebruikt in reserveringen en kan niet worden verwijderd.")
            End If
            _UnitOfWork.Touroperator.Delete(varTouroperator)
            _UnitOfWork.Commit()
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.Delete, "Delete()", Nothing))
            ' The list controller receives the deleted entity itself, since it can no longer be
            ' reloaded.
            TouroperatorLijstController.InstanceGet.Notify(Touroperator, CrudActie.Delete)
            ReserveringLijstController.InstanceGet.Notify(Nothing, CrudActie.None)


        End Sub


        ''' <summary>
        ''' Standard dispose pattern; disposedValue makes repeated calls harmless, and only the
        ''' managed _UnitOfWork needs releasing.
        ''' </summary>
        Protected Overridable Overloads Sub Dispose(disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                    If _UnitOfWork IsNot Nothing Then
                        _UnitOfWork.Dispose()
                        _UnitOfWork = Nothing
                    End If
                End If
            End If
            disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' These plain field setters do not notify observers, unlike the setters further down.
        ''' </summary>
        Public Sub WijzigLand(land As Integer)
            varTouroperator.Land = land

        End Sub
        Public Sub WijzigNaam(naam As String)
            varTouroperator.Naam = naam

        End Sub
        Public Sub WijzigAdres(adres As String)
            varTouroperator.Adres = adres

        End Sub
        Public Sub WijzigPostcode(postcode As String)
            varTouroperator.Postcode = postcode

        End Sub
        Public Sub WijzigProvisie(provisie As Decimal)
            varTouroperator.Provisie = provisie

        End Sub
        Public Sub WijzigPlaats(plaats As String)
            varTouroperator.Plaats = plaats

        End Sub
        ''' <summary>
        ''' Grid row setters like this one append one new Voorraad item when row is at or past the
        ''' end before assigning. One AddNew covers the case where row equals Count, e.g. Count 2
        ''' and row 2 adds the item at index 2.
        ''' </summary>
        Public Sub WijzigVoorraad(row As Integer, voorraad As Integer)
            If varTouroperator.Voorraad.Count <= row Then
                varTouroperator.Voorraad.AddNew()
            End If
            varTouroperator.Voorraad(row).Voorraad = voorraad
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "WijzigVoorraad", voorraad))
        End Sub
        Public Sub WijzigVoorraadTot(row As Integer, tot As Date)
            If varTouroperator.Voorraad.Count <= row Then
                varTouroperator.Voorraad.AddNew()
            End If
            varTouroperator.Voorraad(row).Tot = tot
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "WijzigVoorraadTot", tot))
        End Sub
        Public Sub WijzigVoorraadVanaf(row As Integer, vanaf As Date)
            If varTouroperator.Voorraad.Count <= row Then
                varTouroperator.Voorraad.AddNew()
            End If
            varTouroperator.Voorraad(row).Vanaf = vanaf
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "WijzigVoorraadVanaf", vanaf))
        End Sub
        Public Sub WijzigVoorraadChannelMangerCode(row As Integer, code As String)
            If varTouroperator.Voorraad.Count <= row Then
                varTouroperator.Voorraad.AddNew()
            End If
            varTouroperator.Voorraad(row).ChannelManagerCode = code
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "WijzigVoorraadChannelMangerCode", code))
        End Sub

        ''' <summary>
        ''' Price row setters use the same append-then-assign rule on Prijzen as the Voorraad
        ''' setters above.
        ''' </summary>
        Public Sub WijzigPrijsVanaf(row As Integer, vanaf As Date)
            If varTouroperator.Prijzen.Count <= row Then
                varTouroperator.Prijzen.AddNew()
            End If
            varTouroperator.Prijzen(row).Vanaf = vanaf
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "WijzigPrijsVanaf", vanaf))
        End Sub
        Public Sub WijzigPrijsChannelMangerCode(row As Integer, code As String)
            If varTouroperator.Prijzen.Count <= row Then
                varTouroperator.Prijzen.AddNew()
            End If
            varTouroperator.Prijzen(row).ChannelManagerCode = code
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "WijzigPrijsChannelMangerCode", code))
        End Sub
        Public Sub WijzigPrijsTot(row As Integer, tot As Date)
            If varTouroperator.Prijzen.Count <= row Then
                varTouroperator.Prijzen.AddNew()
            End If
            varTouroperator.Prijzen(row).Tot = tot
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "WijzigPrijsTot", tot))
        End Sub
        ''' <summary>
        ''' A price row holds either a percentage or an amount: setting the percentage clears
        ''' Bedrag, and WijzigPrijsBedrag clears Percentage the same way.
        ''' </summary>
        Public Sub WijzigPrijsPercentage(row As Integer, percentage As Decimal)
            If varTouroperator.Prijzen.Count <= row Then
                varTouroperator.Prijzen.AddNew()
            End If

            varTouroperator.Prijzen(row).Bedrag = Nothing
            varTouroperator.Prijzen(row).Percentage = percentage
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "WijzigPrijsPercentage", percentage))
        End Sub
        Public Sub WijzigPrijsBedrag(row As Integer, bedrag As Decimal)
            If varTouroperator.Prijzen.Count <= row Then
                varTouroperator.Prijzen.AddNew()
            End If

            varTouroperator.Prijzen(row).Percentage = Nothing
            varTouroperator.Prijzen(row).Bedrag = bedrag
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "WijzigPrijsBedrag", bedrag))
        End Sub
        ''' <summary>
        ''' Single-field setters from here on notify observers with False as the first
        ''' ViewUpdateArgs argument, where the row setters pass True.
        ''' </summary>
        Public Sub WijzigBtwPercentage(percentage As Decimal)
            varTouroperator.BtwPercentage = percentage
            Notify(varTouroperator, New ViewUpdateArgs(False, CrudActie.None, "WijzigBtwPercentage", percentage))
        End Sub
        Public Sub WijzigVrijveld1(text As String)
            varTouroperator.Vrijveld1 = text
            Notify(varTouroperator, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld1", text))
        End Sub
        Public Sub WijzigVrijveld2(text As String)
            varTouroperator.Vrijveld2 = text
            Notify(varTouroperator, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld2", text))
        End Sub
        Public Sub WijzigVrijveld3(text As String)
            varTouroperator.Vrijveld3 = text
            Notify(varTouroperator, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld3", text))
        End Sub
        Public Sub WijzigVrijveld4(text As String)
            varTouroperator.Vrijveld4 = text
            Notify(varTouroperator, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld4", text))
        End Sub

        Public Sub WijzigUitgeschakeld(uitgeschakeld As Boolean)
            varTouroperator.Disabled = uitgeschakeld
            Notify(varTouroperator, New ViewUpdateArgs(False, CrudActie.None, "WijzigUitgeschakeld", uitgeschakeld))
        End Sub

        Public Sub WijzigChannelmanagerCode(text As String)
            varTouroperator.ChannelManagerCode = text
            Notify(varTouroperator, New ViewUpdateArgs(False, CrudActie.None, "WijzigChannelmanagerCode", text))
        End Sub

        Public Sub WijzigVrijveld5(text As String)
            varTouroperator.Vrijveld5 = text
            Notify(varTouroperator, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld5", text))
        End Sub
        Public Sub WijzigVerrekenenMetEigenaar(checked As Boolean)
            varTouroperator.VerrekenenMetEigenaar = checked
            Notify(varTouroperator, New ViewUpdateArgs(False, CrudActie.None, "WijzigVerrekenenMetEigenaar", checked))
        End Sub

        ''' <summary>
        ''' Cost rows use the same append-then-assign rule on Costs, here keyed by index.
        ''' </summary>
        Public Sub WijzigKostenCode(index As Integer, value As Integer)
            If varTouroperator.Costs.Count <= index Then
                varTouroperator.Costs.AddNew()
            End If
            varTouroperator.Costs.Item(index).CostID = value
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "WijzigKostenCode", value))
        End Sub
        Public Sub WijzigCostType(index As Integer, value As TourOperatorCostType)
            If varTouroperator.Costs.Count <= index Then
                varTouroperator.Costs.AddNew()
            End If
            varTouroperator.Costs.Item(index).TourOperatorCostType = value
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "WijzigCostType", value))
        End Sub

        ''' <summary>
        ''' Registers the deletion in _UnitOfWork, so it is written at the next Commit, and removes
        ''' the row from Costs so the loop in Update no longer registers it as an update. Nothing
        ''' passed in is ignored without a notification.
        ''' </summary>
        Public Sub RemoveKosten(kosten As TouroperatorCosts)
            If kosten IsNot Nothing Then
                _UnitOfWork.TouroperatorCosts.Delete(kosten)
                If varTouroperator.Costs.Contains(kosten) Then
                    varTouroperator.Costs.Remove(kosten)
                End If
                Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "RemoveKosten", kosten))
            End If
        End Sub

        ''' <summary>
        ''' Action rows follow the same append-then-assign rule on Actions as the cost rows.
        ''' </summary>
        Public Sub WijzigActie(index As Integer, value As Integer)
            If varTouroperator.Actions.Count <= index Then
                varTouroperator.Actions.AddNew()
            End If
            varTouroperator.Actions.Item(index).ActionID = value
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "WijzigActie", value))
        End Sub
        Public Sub WijzigActionType(index As Integer, value As TourOperatorActionType)
            If varTouroperator.Actions.Count <= index Then
                varTouroperator.Actions.AddNew()
            End If
            varTouroperator.Actions.Item(index).TourOperatorActionType = value
            Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "WijzigActionType", value))
        End Sub

        ''' <summary>
        ''' Mirrors RemoveKosten for action rows: the deletion is registered in _UnitOfWork and the
        ''' row is taken out of Actions.
        ''' </summary>
        Public Sub RemoveActie(kosten As TouroperatorAction)
            If kosten IsNot Nothing Then
                _UnitOfWork.TouroperatorActions.Delete(kosten)
                If varTouroperator.Actions.Contains(kosten) Then
                    varTouroperator.Actions.Remove(kosten)
                End If
                Notify(varTouroperator, New ViewUpdateArgs(True, CrudActie.None, "RemoveActie", kosten))
            End If
        End Sub

    End Class
End Namespace
