' Runs the edit screen for a single TaakDefinitie. It holds one current entity, tracked by its own
' UnitOfWork. Read, Create, Cancel, Copy and the GoTo methods replace that entity and tell
' observers with a ViewUpdateArgs. Each Wijzig method sets fields on the current entity and
' notifies with CrudActie.None, leaving the change unsaved until Update commits it. Update and
' Delete commit through the unit of work and then also notify the TaakDefinitieLijstController
' singleton, whose list is what the GoTo methods step through. Most methods use varTaakDefinitie
' without a null check, so Create, Read or SetTaakDefinitie must have set it first, and Dispose
' releases the unit of work.
Imports System.Data.Entity
Imports System.Linq.Expressions
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Shared

Namespace Controllers

    Public Class TaakDefinitieBeheerController
        Inherits Observable(Of TaakDefinitie, ViewUpdateArgs)
        Implements IDisposable

        ''' <summary>
        ''' Created in the constructor and kept for the controller's lifetime, so every Read, Update
        ''' and Delete goes through one context until Dispose sets it to Nothing.
        ''' </summary>
        Private _UnitOfWork As UnitOfWork
        ''' <summary>
        ''' The entity being edited, which is also the object handed to observers. It is Nothing
        ''' until Create, Read or SetTaakDefinitie runs, and after a Read of an ID that does not
        ''' exist.
        ''' </summary>
        Private varTaakDefinitie As TaakDefinitie
        ' The fields 012's task editor offers without the Termijn and Aantal intervals.
        Private _veldenZonderTijd As TaakVeld() = {TaakVeld.Aantal, TaakVeld.Termijn, TaakVeld.VoorNa, TaakVeld.Datum, TaakVeld.UitvoerDatum, TaakVeld.Bedrag, TaakVeld.OpmerkingIntern, TaakVeld.Betaaldatum, TaakVeld.Resterend}

        Public Sub New()
            _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
        End Sub

        Public Overrides Function GetObservableObject() As TaakDefinitie
            Return varTaakDefinitie
        End Function

        Public Property TaakDefinitie As TaakDefinitie
            Get
                Return varTaakDefinitie
            End Get
            Set
                varTaakDefinitie = Value
            End Set
        End Property

        ''' <summary>
        ''' Drops pending changes in the unit of work, then rebuilds the screen. An entity with ID 0
        ''' has never been saved, so it gets fresh Create defaults; a saved one is read back from
        ''' the database.
        ''' </summary>
        Public Sub Cancel()
            _UnitOfWork.Cancel()
            If varTaakDefinitie.ID = 0 Then
                'new
                Create()
            Else
                'existing
                Read(varTaakDefinitie.ID)
            End If
        End Sub

        Public Sub GoToFirst()
            Read(TaakDefinitieLijstController.InstanceGet().FetchAll().FirstOrDefault().ID)
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))
        End Sub

        Public Sub GoToNext()
            ' Navigation steps through the list controller's observable list in its order, not
            ' through a new query.
            Dim dcSoorten = TaakDefinitieLijstController.InstanceGet().GetObservableObject()

            If dcSoorten.Count = 0 Then Return

            ' FindIndex returns -1 when the current definition is not in the list.
            Dim index = dcSoorten.FindIndex(Function(a) a.ID = TaakDefinitie.ID)

            ' The index is clamped at the last entry, so Next on the last item reloads it. When
            ' the current item is missing, -1 + 1 = 0 reads the first entry; for example, with 3
            ' items and index 2, Min(2, 3) = 2.
            Read(dcSoorten(Math.Min(dcSoorten.Count - 1, index + 1)).ID)

            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
        End Sub

        Public Sub GoToPrev()
            Dim dcSoorten = TaakDefinitieLijstController.InstanceGet().GetObservableObject()

            If dcSoorten.Count = 0 Then Return

            Dim index = dcSoorten.FindIndex(Function(a) a.ID = TaakDefinitie.ID)

            ' The index is clamped at 0, so Prev on the first item stays there. A missing item
            ' gives Max(0, -2) = 0.
            Read(dcSoorten(Math.Max(0, index - 1)).ID)

            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
        End Sub

        Public Sub GoToLast()
            Read(TaakDefinitieLijstController.InstanceGet().FetchAll().LastOrDefault().ID)
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))
        End Sub

        Public Sub CopyTaakDefinitie()
            Dim copy As TaakDefinitie = Nothing

            ' The copy is loaded through a separate, short-lived UnitOfWork, so it is a different
            ' instance from the entity tracked by _UnitOfWork. Edits to it do not reach the
            ' original.
            copy = ReadTaakDefinitie(varTaakDefinitie.ID)
            ' ID 0 marks the copy as new, so Cancel treats it like a created entity, and the name
            ' is cleared for the user to fill in.
            copy.ID = 0
            copy.Naam = ""
            varTaakDefinitie = copy
            Notify(TaakDefinitie, New ViewUpdateArgs(True, CrudActie.Read, "Copy", ""))
        End Sub

        Public Sub Create()
            ' Defaults for a new definition: it activates one hour before the Aankomstdatum, does
            ' not repeat, and is a message on the task list with no target set.
            varTaakDefinitie = New TaakDefinitie

            varTaakDefinitie.Herhaling = False
            varTaakDefinitie.ActiefAantal = 1
            varTaakDefinitie.ActiefTermijn = TaakTermijn.Uren
            varTaakDefinitie.ActiefVeld = TaakVeld.Aankomstdatum
            varTaakDefinitie.ActiefVoorNa = TaakVoorNa.Voor
            varTaakDefinitie.TaakSoort = TaakSoort.BerichtOpTaaklijst
            varTaakDefinitie.TaakDoel = 0
            varTaakDefinitie.TaakDoelWaarde = ""
            varTaakDefinitie.Bron = 0
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.Create, "Create()", Nothing))
        End Sub

        ''' <summary>
        ''' Returns the first KortingJaar with VoorKortingen set. If there is none, it adds one with
        ''' Jaar 0 to the unit of work, and that record is saved on the next Commit.
        ''' </summary>
        Private Function FindOrCreateKortingJaar() As KortingJaar
            Dim KortingJaren = _UnitOfWork.KortingJaar.FindAll()
            FindOrCreateKortingJaar = KortingJaren.Where(Function(k) k.VoorKortingen = True).Select(Function(k) k).FirstOrDefault()

            If FindOrCreateKortingJaar Is Nothing Then
                FindOrCreateKortingJaar = New KortingJaar
                FindOrCreateKortingJaar.Jaar = 0
                FindOrCreateKortingJaar.VoorKortingen = True
                _UnitOfWork.KortingJaar.Add(FindOrCreateKortingJaar)
            End If
        End Function

        Public Sub WijzigHerhalen(ByVal checked As Boolean)
            varTaakDefinitie.Herhaling = checked
            ' Turning repetition on gives the term a default of hours. Turning it off clears the
            ' count, term and time, so no stale repeat settings stay on the record.
            If checked Then
                varTaakDefinitie.HerhalingTermijn = TaakTermijn.Uren
            Else
                varTaakDefinitie.HerhalingAantal = Nothing
                varTaakDefinitie.HerhalingTermijn = Nothing
                varTaakDefinitie.HerhalingTijdstip = Nothing
            End If
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigHerhalen()", checked))
        End Sub
        Public Sub WijzigTaak(ByVal soort As TaakSoort)
            varTaakDefinitie.TaakSoort = soort
            ' Changing the task kind resets TaakDoel to 0. A target chosen for the previous kind
            ' is not kept; WijzigBron sets it again.
            varTaakDefinitie.TaakDoel = 0
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigTaak()", soort))
        End Sub
        Public Function NeedsSave() As Boolean
            Return _UnitOfWork.NeedsSave()
        End Function

        Public Sub WijzigReport(report As String)
            varTaakDefinitie.Report = report
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigReport()", report))
        End Sub

        ''' <summary>
        ''' Despite its name, this sets TaakDoel, not Bron.
        ''' </summary>
        Public Sub WijzigBron(ByVal doel As Integer)
            varTaakDefinitie.TaakDoel = doel
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigBron()", doel))
        End Sub

        Public Sub Read(id As Integer)
            ' Before querying, the currently held entity is refreshed from the database. Because
            ' the context returns the tracked instance for an already loaded ID, rereading the
            ' same definition (as Cancel does) then yields database values.
            If varTaakDefinitie IsNot Nothing Then AsyncHelpers.RunSync(Function() RefreshAsync())
            ' If no row matches, this is Nothing. SetTaakDefinitie then clears the current entity
            ' without notifying anyone.
            Dim TaakDefinitie As TaakDefinitie = _UnitOfWork.TaakDefinitie.FindAll.Where(Function(a) a.ID = id).Select(Function(a) a).FirstOrDefault
            SetTaakDefinitie(TaakDefinitie)
        End Sub

        Public Function GetTaken() As List(Of Taak)
            ' An unsaved definition has no tasks yet, so this returns an empty list without
            ' querying.
            If varTaakDefinitie.ID = 0 Then Return New List(Of Taak)

            ' Returns at most the 250 tasks with the latest UitvoerDatum, loaded with AsNoTracking
            ' so the context does not track them.
            Dim result = _UnitOfWork.Taak.FindWhere(Function(t) t.TaakDefinitieId = varTaakDefinitie.ID).
                                            AsNoTracking.
                                            OrderByDescending(Function(t) t.UitvoerDatum).
                                            Take(250)

            GetTaken = result.ToList
        End Function

        Public Sub WijzigDoel(ByVal doel As String)
            varTaakDefinitie.TaakDoelWaarde = doel
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigDoel()", doel))
        End Sub

        Public Sub WijzigActiveringAantal(ByVal aantal As Integer)
            varTaakDefinitie.ActiefAantal = aantal
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigActiveringAantal()", aantal))
        End Sub

        ''' <summary>
        ''' Opens and disposes its own UnitOfWork, so the result is detached from this controller's
        ''' context. Being Shared, it can be called without an instance.
        ''' </summary>
        Public Shared Function ReadTaakDefinitie(ByVal id As Integer) As TaakDefinitie
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return uow.TaakDefinitie.FindAll.Where(Function(a) a.ID = id).Select(Function(a) a).FirstOrDefault
            End Using
        End Function

        Public Sub WijzigActiveringTermijn(ByVal termijn As TaakTermijn)
            varTaakDefinitie.ActiefTermijn = termijn
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigActiveringTermijn()", termijn))
        End Sub

        Public Sub WijzigActiveringVoorNa(ByVal voorna As TaakVoorNa)
            varTaakDefinitie.ActiefVoorNa = voorna
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigActiveringVoorNa()", voorna))
        End Sub

        Public Sub SetTaakDefinitie(ByVal TaakDefinitie As TaakDefinitie)
            varTaakDefinitie = TaakDefinitie
            If varTaakDefinitie Is Nothing Then
                Exit Sub
            Else
                Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.Read, "SetTaakDefinitie()", TaakDefinitie))
            End If

        End Sub
        ''' <summary>
        ''' When the chosen field is one of _veldenZonderTijd, the activation term is forced to
        ''' hours before the field is stored.
        ''' </summary>
        Public Sub WijzigActiveringVeld(ByVal veld As TaakVeld)

            If _veldenZonderTijd.Contains(veld) Then
                varTaakDefinitie.ActiefTermijn = TaakTermijn.Uren
            End If

            varTaakDefinitie.ActiefVeld = veld
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigActiveringVeld()", veld))
        End Sub

        Public Sub WijzigHerhalingAantal(ByVal aantal As Integer?)
            varTaakDefinitie.HerhalingAantal = aantal
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigHerhalingAantal()", aantal))
        End Sub

        Sub Update()
            _UnitOfWork.TaakDefinitie.Update(varTaakDefinitie)
            _UnitOfWork.Commit()
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.Update, "Update()", Nothing))
            ' The list controller gets a fresh copy read from a separate context, not the instance
            ' being edited here.
            TaakDefinitieLijstController.InstanceGet.Notify(ReadTaakDefinitie(TaakDefinitie.ID), CrudActie.Update)
        End Sub

        Public Sub WijzigHerhalingTermijn(ByVal termijn As TaakTermijn?)
            varTaakDefinitie.HerhalingTermijn = termijn
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigHerhalingTermijn()", termijn))
        End Sub

        Public Sub WijzigHerhalingTijdstip(ByVal tijdstip As DateTime?)
            varTaakDefinitie.HerhalingTijdstip = tijdstip
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigHerhalingTijdstip()", tijdstip))
        End Sub

        Public Function MagVerwijderen() As Boolean
            Return True
        End Function

        Public Sub WijzigSluitingAantal(ByVal aantal As Integer?)
            varTaakDefinitie.SluitingAantal = aantal
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigSluitingAantal()", aantal))
        End Sub

        Sub Delete()
            ' MagVerwijderen returns True, so this guard never throws in the code shown.
            If Not MagVerwijderen() Then Throw New Exception("Kan TaakDefinitie niet verwijderen omdat hij nog op reserveringen voorkomt.")

            _UnitOfWork.TaakDefinitie.Delete(varTaakDefinitie)
            _UnitOfWork.Commit()
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.Delete, "Delete()", Nothing))
            ' The list is notified with the deleted instance itself, after Commit.
            TaakDefinitieLijstController.InstanceGet.Notify(TaakDefinitie, CrudActie.Delete)
        End Sub

        Public Sub WijzigSluitingVoorNa(ByVal voorna As TaakVoorNa?)
            varTaakDefinitie.SluitingVoorNa = voorna
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigSluitingVoorNa()", voorna))
        End Sub
        Public Sub WijzigSluitingTermijn(ByVal termijn As TaakTermijn?)
            varTaakDefinitie.SluitingTermijn = termijn
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigSluitingTermijn()", termijn))
        End Sub
        Public Sub WijzigActiefVanaf(ByVal actiefVanaf As DateTime)
            varTaakDefinitie.ActiefVanaf = actiefVanaf
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigActiefVanaf()", actiefVanaf))
        End Sub

        Public Sub WijzigGestart(gestart As Boolean)
            varTaakDefinitie.Gestart = gestart
            ' The start moment is stamped in UTC only when starting. Stopping leaves the earlier
            ' StartedOn value in place.
            If gestart Then varTaakDefinitie.StartedOn = Date.UtcNow
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigGestart()", gestart))
        End Sub

        Public Sub WijzigUitsluiting(text As String)
            varTaakDefinitie.Uitsluiting = text
        End Sub

        Public Sub WijzigSluitingVeld(ByVal veld As TaakVeld?)
            ' A null veld is checked as the enum's default value. The field itself is stored as
            ' Nothing.
            If _veldenZonderTijd.Contains(veld.GetValueOrDefault) Then
                varTaakDefinitie.SluitingTermijn = TaakTermijn.Uren
            End If

            varTaakDefinitie.SluitingVeld = veld
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigSluitingVeld()", veld))
        End Sub

        Public Sub WijzigNaam(ByVal naam As String)
            varTaakDefinitie.Naam = naam
            Notify(varTaakDefinitie, New ViewUpdateArgs(True, CrudActie.None, "WijzigNaam()", naam))
        End Sub

        ''' <summary>
        ''' Used only by Read, through AsyncHelpers.RunSync, which makes the caller block until the
        ''' refresh finishes.
        ''' </summary>
        Private Async Function RefreshAsync() As Task
            Await _UnitOfWork.TaakDefinitie.RefreshAsync(varTaakDefinitie)
        End Function

#Region "IDisposable Support"
        Private disposedValue As Boolean ' Detecteer redundante aanroepen

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' The flag makes repeated Dispose calls do nothing. Setting _UnitOfWork to Nothing
            ' means any later use fails instead of reaching a disposed context.
            If Not Me.disposedValue Then
                If disposing Then
                    If Me._UnitOfWork IsNot Nothing Then
                        Me._UnitOfWork.Dispose()
                        Me._UnitOfWork = Nothing
                    End If

                End If

            End If
            Me.disposedValue = True
        End Sub

#End Region

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Zet deze code niet in een andere overbelaste Dispose(disposing As Boolean).
            Dispose(True)
            ' There is no finalizer in this class, so this only stops finalization of any
            ' finalizer a base type may declare.
            GC.SuppressFinalize(Me)
        End Sub
    End Class

End Namespace
