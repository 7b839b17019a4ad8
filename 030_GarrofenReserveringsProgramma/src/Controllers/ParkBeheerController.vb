' Edits parks through a single unit of work that the controller creates and disposes. Read loads
' all parks with their related rows, creates a park when none exist, and makes the first one
' active. The Update... methods only change the active park in memory; Update then aligns its
' features with the feature catalogue and commits everything at once. Read must run before the
' other members, because they rely on the list and the ActivePark it sets.
Imports System.ComponentModel
Imports System.IO
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Z.EntityFramework.Plus
Imports Garrofen.Shared
Imports System.Drawing.Imaging

Namespace Controllers

    Public Class ParkBeheerController
        Implements IDisposable

        ''' <summary>
        ''' Set to Nothing by Dispose, so members that use it fail after disposal.
        ''' </summary>
        Private _UnitOfWork As IUnitOfWork
        ''' <summary>
        ''' Stays Nothing until Read runs, so calling AddPark before Read throws when it adds to
        ''' this list.
        ''' </summary>
        Private _parken As List(Of Park)

        Public Sub New()
            _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
        End Sub


        Dim disposedValue As Boolean

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' disposedValue turns repeated Dispose calls into no-ops.
            If Not Me.disposedValue Then
                If disposing Then
                    _UnitOfWork.Dispose()
                    _UnitOfWork = Nothing
                End If

                Me.disposedValue = True
            End If
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub


        Public Property ActivePark As Park


        Public Sub Read()

            ' Loads every park with its features, language rows and images, so the edit methods
            ' can work on them in memory.
            _parken = _UnitOfWork.Park.IncludeOptimized(Function(p) p.ParkKenmerk).IncludeOptimized(Function(p) p.ParkLand).IncludeOptimized(Function(p) p.ParkAfbeelding).ToList


            ' An empty database gets one new park, so ActivePark is set after Read; that park is
            ' only stored when Update commits.
            If _parken.Count = 0 Then
                AddPark()
            End If

            ActivePark = _parken.FirstOrDefault()

        End Sub

        Public Sub Update()

            Dim lijst As New List(Of Integer)
            ' Re-links each existing feature to the active park, marks it for update, and records
            ' its KenmerkID so the next loop can find the catalogue features that are missing.
            For index = ActivePark.ParkKenmerk.Count - 1 To 0 Step -1
                Dim kenmerk = ActivePark.ParkKenmerk(index)
                kenmerk.Waarde = kenmerk.Waarde
                kenmerk.ParkID = ActivePark.ID
                kenmerk.Park = ActivePark

                _UnitOfWork.ParkKenmerk.Update(kenmerk)
                lijst.Add(kenmerk.KenmerkID)
            Next

            ' Adds every catalogue feature the park lacks, using its DefaultWaarde. With catalogue
            ' IDs 1, 2 and 3 and park features 1 and 3, only feature 2 is added.
            For Each mvrKenmerk In KenmerkenLijstController.InstanceGet().FetchAll(False, True)
                If Not lijst.Contains(mvrKenmerk.ID) Then

                    Dim kenmerk As ParkKenmerk = ActivePark.ParkKenmerk.AddNew()
                    kenmerk.Waarde = mvrKenmerk.DefaultWaarde
                    kenmerk.KenmerkID = mvrKenmerk.ID
                    kenmerk.ParkID = ActivePark.ID
                    kenmerk.Park = ActivePark

                    _UnitOfWork.ParkKenmerk.Update(kenmerk)

                End If
            Next

            ' Marks the park updated, and a single Commit saves all pending changes of this unit
            ' of work.
            _UnitOfWork.Park.Update(ActivePark)
            _UnitOfWork.Commit()
        End Sub

        ''' <summary>
        ''' Registers the new park with the unit of work and the list and makes it active; nothing
        ''' is saved until Update.
        ''' </summary>
        Public Sub AddPark()
            Dim park As New Park()
            _UnitOfWork.Park.Add(park)
            _parken.Add(park)
            ActivePark = park

        End Sub

        Public ReadOnly Property Parken As List(Of Park)
            Get
                Return _parken
            End Get
        End Property

        Public Sub SetActivePark(ByVal park As Park)

            ActivePark = park

        End Sub

        ''' <summary>
        ''' Sets the value of the first feature with this KenmerkID, or appends a new feature if the
        ''' park has none.
        ''' </summary>
        Public Sub UpdateKenmerk(ByVal kenmerk As Integer, ByVal waarde As String)

            For Each mvrKenmerk In ActivePark.ParkKenmerk
                If CType(mvrKenmerk, ParkKenmerk).KenmerkID = kenmerk Then
                    mvrKenmerk.Waarde = waarde
                    Return
                End If
            Next

            Dim cur = CType(ActivePark.ParkKenmerk.AddNew, ParkKenmerk)
            cur.ParkID = ActivePark.ID
            cur.KenmerkID = kenmerk
            cur.Waarde = waarde

        End Sub

        ''' <summary>
        ''' Clears both the key and the navigation property before marking the image removed; the
        ''' removal is saved at the next Commit.
        ''' </summary>
        Public Sub RemoveAfbeelding(ByVal afbeelding As ParkAfbeelding)

            afbeelding.ParkID = 0
            afbeelding.Park = Nothing
            _UnitOfWork.ParkAfbeelding.Remove(afbeelding)

        End Sub

        Public Sub UpdateGroups(str As String)
            ActivePark.Groups = str
        End Sub

        Public Sub UpdateRating(value As Decimal)
            ActivePark.ResortRating = value
        End Sub

        ''' <summary>
        ''' Stores the image as JPEG bytes whatever its source format, replacing any earlier logo.
        ''' </summary>
        Public Sub updateLogo(mvrBitmap As Image)
            Using st As New MemoryStream
                mvrBitmap.Save(st, ImageFormat.Jpeg)
                ActivePark.Afbeelding = st.ToArray()
            End Using

        End Sub

        Public Sub UpdateName(text As String)
            ActivePark.Name = text


        End Sub

        Public Sub UpdateResortName(taalId As Integer, text As String)
            GetOrCreateTaal(taalId).ResortName = text
        End Sub

        Public Sub UpdateResortLocation(taalId As Integer, text As String)
            GetOrCreateTaal(taalId).ResortLocation = text
        End Sub

        Public Sub UpdateResortUsp(taalId As Integer, text As String)
            GetOrCreateTaal(taalId).OnlineOmschrijving = text
        End Sub

        Public Sub UpdateResortShort(taalId As Integer, text As String)
            GetOrCreateTaal(taalId).KorteOmschrijving = text
        End Sub

        ''' <summary>
        ''' Resetting parkLand after each non-match means a search that finds nothing ends with
        ''' Nothing, and a new row is appended. With rows for languages 1 and 2, taalId 3 adds a
        ''' third row, and later calls with taalId 3 reuse that row.
        ''' </summary>
        Private Function GetOrCreateTaal(taalId As Integer) As ParkLand
            Dim parkLand As ParkLand = Nothing

            For Each item In ActivePark.ParkLand
                parkLand = item
                If parkLand.TaalId = taalId Then
                    Exit For
                End If
                parkLand = Nothing
            Next

            If parkLand Is Nothing Then
                parkLand = ActivePark.ParkLand.AddNew()
                parkLand.TaalId = taalId
            End If

            Return parkLand

        End Function

        Public Sub UpdateResortDescription(taalId As Integer, text As String)
            GetOrCreateTaal(taalId).Omschrijving = text
        End Sub

        Public Sub UpdateResortBookingInfo(taalId As Integer, text As String)
            GetOrCreateTaal(taalId).BoekingsInfo = text

        End Sub

        Public Sub WijzigSortOrderRecommended(v As Integer)
            ActivePark.RecommendedSortOrder = v
        End Sub
    End Class

End Namespace
