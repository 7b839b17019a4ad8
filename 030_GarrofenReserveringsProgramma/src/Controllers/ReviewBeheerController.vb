' Manages the editing of one Review entity for the views that observe it. Read loads the review
' into a long-lived unit of work together with its accommodation links, questions, question
' languages and results. Edits are made in memory, and each edit or navigation step calls Notify
' so subscribers can refresh. Navigation walks the list that
' ReviewLijstController.InstanceGet.FetchAll returns. Update and Delete check permissions, commit
' the unit of work, then notify both this observable and the list controller. Cancel discards
' pending changes and reloads or recreates, so Read, Create and SetReview are the points that
' replace the current Review.
Imports System.ComponentModel
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Z.EntityFramework.Plus

Namespace Controllers
Public Class ReviewBeheerController
    Inherits Observable(Of Review, ViewUpdateArgs)
    Implements IDisposable

    ''' <summary>
    ''' One unit of work lives as long as this controller and is shared by Read, the edit methods,
    ''' Update, Delete and Cancel, so changes build up here until Commit or Cancel.
    ''' </summary>
    Private _UnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)

    'Observable'r
    Public Property Review As Review

    Public Sub Create()
        Me.Review = New Review()
        Me.Notify(Me.Review, New ViewUpdateArgs(True, CrudActie.Create, "Create", ""))
    End Sub

    Public Sub GotoFirst()
        ' Read goes through SetReview, which already notifies for a stored review, so subscribers
        ' receive a second notification from the next line.
        Me.Read(ReviewLijstController.InstanceGet.FetchAll().FirstOrDefault().ID)
        Me.Notify(Me.Review, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))
    End Sub
    Public Sub GotoPrev()
        Dim reviewList = ReviewLijstController.InstanceGet.FetchAll()
        If reviewList.Count = 0 Then Return

        ' FindIndex returns -1 when the current review is not in the list, for example a new
        ' review with ID 0, and Math.Max then clamps the target to the first item.
        Dim index = reviewList.ToList().FindIndex(Function(a) a.ID = Review.ID)
        Read(reviewList(Math.Max(0, index - 1)).ID)
        Me.Notify(Me.Review, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
    End Sub
    Public Sub GotoNext()
        Dim reviewList = ReviewLijstController.InstanceGet.FetchAll()
        If reviewList.Count = 0 Then Return

        Dim index = reviewList.ToList().FindIndex(Function(a) a.ID = Review.ID)
        ' Math.Min keeps the last item when already there: with 5 reviews and index 4 the target
        ' is Min(4, 5) = 4. An index of -1 gives 0, so GotoNext jumps to the first review.
        Read(reviewList(Math.Min(reviewList.Count - 1, index + 1)).ID)
        Me.Notify(Me.Review, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
    End Sub
    Public Sub GotoLast()
        Me.Read(ReviewLijstController.InstanceGet.FetchAll().LastOrDefault().ID)
        Me.Notify(Me.Review, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))
    End Sub

    Public Function NeedsSave() As Boolean
        Return _UnitOfWork.NeedsSave()
    End Function

    Public Sub Read(id As Integer)

        ' The review is eagerly loaded with its accommodation links, questions, question languages
        ' and result answers, so later edits work on a complete graph tracked by _UnitOfWork. An
        ' unknown id yields Nothing.
        Dim gevondenReview = (From a In _UnitOfWork.Review.IncludeOptimized(Function(r) r.ReviewAccommodation).IncludeOptimized(Function(r) r.ReviewQuestion).IncludeOptimizedByPath("ReviewQuestion.ReviewQuestionLanguage").IncludeOptimizedByPath("ReviewResult.QuestionResults")
                     Where a.ID = id
                     Select a).FirstOrDefault()

        SetReview(gevondenReview)
    End Sub

    ''' <summary>
    ''' Uses its own short-lived unit of work that is disposed before returning, so the result is
    ''' not tracked by this controller's _UnitOfWork.
    ''' </summary>
    Public Shared Function GetReview(id As Integer) As Review
        Dim item As Review
        Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
            item = (From a In unitOfWork.Review.FindAll()
                          Where a.ID = id
                          Select a).FirstOrDefault()
        End Using
        Return item
    End Function

    Public Sub WijzigTitle(land As Integer, omschrijving As String, question As ReviewQuestion)
        GetOrCreateLand(land, question).Title = omschrijving
        Me.Notify(Me.Review, New ViewUpdateArgs(False, CrudActie.None, "WijzigTitle", omschrijving))
    End Sub

    Public Sub WijzigDescription(land As Integer, omschrijving As String, question As ReviewQuestion)
        GetOrCreateLand(land, question).Description = omschrijving
        Me.Notify(Me.Review, New ViewUpdateArgs(False, CrudActie.None, "WijzigDescription", omschrijving))
    End Sub

    Public Sub WijzigQuestionTypeValue(land As Integer, omschrijving As String, question As ReviewQuestion)
        GetOrCreateLand(land, question).QuestionTypeValue = omschrijving
        Me.Notify(Me.Review, New ViewUpdateArgs(False, CrudActie.None, "WijzigQuestionTypeValue", omschrijving))
    End Sub

    ''' <summary>
    ''' Finds the language row of the question by LanguageID with a linear search. If none exists it
    ''' adds one through AddNew, so repeated edits for the same language reuse that row instead of
    ''' adding more.
    ''' </summary>
    Private Function GetOrCreateLand(landId As Integer, question As ReviewQuestion) As ReviewQuestionLanguage
        Dim landToModify As ReviewQuestionLanguage = Nothing
        For Each land In question.ReviewQuestionLanguage
            If land.LanguageID = landId Then
                landToModify = land
                Exit For
            End If
        Next

        If landToModify Is Nothing Then
            landToModify = question.ReviewQuestionLanguage.AddNew()
            landToModify.LanguageID = landId
        End If

        Return landToModify
    End Function

    Public Sub WijzigAccommodatie(accommodatie As Data.Models.Accommodatie, enabled As Boolean)
        If Not enabled Then
            ' Disabling marks the first matching link for deletion in the unit of work and also
            ' drops it from the in-memory collection. The deletion is stored at the next Commit.
            For Each reviewAccommodatie In Me.Review.ReviewAccommodation
                If reviewAccommodatie.AccommodationID = accommodatie.ID Then
                    _UnitOfWork.ReviewAccommodation.Delete(reviewAccommodatie)
                    If Me.Review.ReviewAccommodation.Contains(reviewAccommodatie) Then
                        Me.Review.ReviewAccommodation.Remove(reviewAccommodatie)
                    End If

                    Exit For
                End If
            Next
        Else
            ' For a review that has not been saved yet, Me.Review.ID is 0 at this point.
            Me.Review.ReviewAccommodation.Add(New ReviewAccommodation() With {.AccommodationID = accommodatie.ID, .ReviewID = Me.Review.ID})
        End If
        Me.Notify(Me.Review, New ViewUpdateArgs(False, CrudActie.None, "WijzigAccommodatie", enabled))
    End Sub

    ''' <summary>
    ''' Only a non-empty review with a database ID raises a notification, so assigning a new review
    ''' or Nothing is silent.
    ''' </summary>
    Public Sub SetReview(Review As Review)
        Me.Review = Review
        If (Review IsNot Nothing AndAlso Review.ID > 0) Then
            Me.Notify(Review, New ViewUpdateArgs(True, CrudActie.Read, "SetReview", Review.Name))
        End If
    End Sub

    Public Sub Cancel()
        ' Pending changes are dropped first. An unsaved review (ID 0) is then replaced by a fresh
        ' one, and a stored review is read again from the database.
        Me._UnitOfWork.Cancel()

        If Me.Review.ID = 0 Then
            Create()
        Else
            Read(Me.Review.ID)
        End If
    End Sub

        Public Sub SwithHideOnline(result As ReviewResult)
            ' The result is located in the current review by ID, and its HideOnline is set to the
            ' inverse of the passed result's flag, not of its own.
            Dim resultn = Review.ReviewResult.Where(Function(r) r.ID = result.ID).FirstOrDefault()
            resultn.HideOnline = Not result.HideOnline
        End Sub


        Public Sub Update()
        ' Validation runs before any write, so a permission or consistency error leaves the unit
        ' of work uncommitted.
        ControleerReview()

        Try
            Me._UnitOfWork.Review.Update(Me.Review)
            Me._UnitOfWork.Commit()
            ' Reloading after Commit refreshes the review graph from the database and notifies
            ' through SetReview.
            Me.Read(Me.Review.ID)
        Catch ex As Exception
            Throw
        End Try

        Me.Notify(Me.Review, New ViewUpdateArgs(True, CrudActie.Update, "Update", Me.Review.Name))
        ReviewLijstController.InstanceGet.Notify(Me.Review, CrudActie.Update) '1x Notificatie genoeg
    End Sub

    Public Sub ControleerReview()
        ' The required permission depends on the state: ID 0 counts as a new review and needs
        ' "Nieuw", any other ID needs "Wijzigen".
        If Me.Review.ID <> 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Reviewen.Wijzigen") Then
            Throw New Exception("U heeft geen rechten om Reviewen aan te passen.")
        End If

        If Me.Review.ID = 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Reviewen.Nieuw") Then
            Throw New Exception("U heeft geen rechten om Reviewen aan te maken.")
        End If

        ' Every question must have at least one language row before saving.
        For Each question In Me.Review.ReviewQuestion
            If question.ReviewQuestionLanguage.Count = 0 Then
                Throw New Exception(String.Format("Geen omschrijving ingevoerd bij 1 van de review vragen {0}.", question.Description))
            End If
        Next

        Dim accommodatieIds = Me.Review.ReviewAccommodation.Select(Function(ra) ra.AccommodationID)
        ' AsNoTracking reads only stored rows, so the check compares the chosen accommodations
        ' against links that other reviews already hold in the database.
        If _UnitOfWork.ReviewAccommodation.AsNoTracking().Where(Function(ra) ra.ReviewID <> Review.ID AndAlso accommodatieIds.Contains(ra.AccommodationID)).Any() Then
            Throw New Exception("Een accommodatie mag maar aan 1 review gekoppeld zijn.")
        End If

    End Sub

    Public Sub Delete()
        If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Reviewen.Verwijderen") Then
            Throw New Exception("U heeft geen rechten om Reviewen te verwijderen.")
        End If

        ' The accommodation links are marked for deletion before the review itself, so the single
        ' Commit below removes both.
        For Each Reviewaccommodatie In Me.Review.ReviewAccommodation
            _UnitOfWork.ReviewAccommodation.Delete(Reviewaccommodatie)
            If Me.Review.ReviewAccommodation.Contains(Reviewaccommodatie) Then
                Me.Review.ReviewAccommodation.Remove(Reviewaccommodatie)
            End If
        Next

        Me._UnitOfWork.Review.Delete(Me.Review)
        Me._UnitOfWork.Commit()
        ' Nothing is passed because the review no longer exists, while the list controller still
        ' receives the deleted instance to identify it.
        Me.Notify(Nothing, New ViewUpdateArgs(True, CrudActie.Delete, "Delete", ""))
        ReviewLijstController.InstanceGet.Notify(Me.Review, CrudActie.Delete) '1x Notificatie genoeg
    End Sub

    Public Sub BoekingTabelAanpassen(prijs As Boekingstabel)
        ' Commits the booking table change at once in a separate unit of work, independent of the
        ' pending review changes.
        Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
            prijs.HandmatigAangepast = True
            unitOfWork.Boekingstabel.Update(prijs)
            unitOfWork.Commit()
        End Using
    End Sub

    Public Sub WijzigDefaultHideOnline(checked As Boolean)
        Me.Review.HideNewReviewResult = checked

        Me.Notify(Nothing, New ViewUpdateArgs(False, CrudActie.None, "WijzigDefaultHideOnline", checked))
    End Sub

    Public Sub WijzigName(name As String)
        Me.Review.Name = name

        Me.Notify(Nothing, New ViewUpdateArgs(False, CrudActie.None, "WijzigName", name))
    End Sub

    Public Overrides Function GetObservableObject() As Review
        Return Me.Review
    End Function

    Public Sub WijzigType(selectedIndex As Integer, reviewQuestion As ReviewQuestion)
        reviewQuestion.Type = selectedIndex
        Me.Notify(Nothing, New ViewUpdateArgs(False, CrudActie.None, "WijzigType", selectedIndex))
    End Sub

    Public Sub WijzigQuestionType(selectedIndex As Integer, reviewQuestion As ReviewQuestion)
        reviewQuestion.QuestionType = selectedIndex
        Me.Notify(Nothing, New ViewUpdateArgs(False, CrudActie.None, "WijzigQuestionType", selectedIndex))
    End Sub

    Public Sub WijzigRequired(value As Boolean, reviewQuestion As ReviewQuestion)
        reviewQuestion.Required = value
        Me.Notify(Nothing, New ViewUpdateArgs(False, CrudActie.None, "WijzigRequired", value))
    End Sub

    Public Sub WijzigShowInTotals(value As Boolean, reviewQuestion As ReviewQuestion)
        reviewQuestion.ShowInTotals = value
        Me.Notify(Nothing, New ViewUpdateArgs(False, CrudActie.None, "WijzigShowInTotals", value))
    End Sub

    Public Sub WijzigVolgordenummer(volgordenummer As Integer, reviewQuestion As ReviewQuestion)
        reviewQuestion.ReviewQuestionOrder = volgordenummer
        Me.Notify(Nothing, New ViewUpdateArgs(False, CrudActie.None, "WijzigVolgordenummer", volgordenummer))
    End Sub

    Public Sub WijzigShowInReview(value As Boolean, reviewQuestion As ReviewQuestion)
        reviewQuestion.ShowInReview = value
        Me.Notify(Nothing, New ViewUpdateArgs(False, CrudActie.None, "WijzigShowInReview", value))
    End Sub

    Public Function AddQuestion() As ReviewQuestion
        ' The new question is only added to the collection and no notification is raised; it is
        ' saved with the next Update.
        Return Me.Review.ReviewQuestion.AddNew()
    End Function

    Public Sub CopyReview()
        'Observable aanpassen maar niet naar database sturen.
        Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' An untracked copy is loaded in a separate unit of work, so clearing Name and ID
            ' below does not touch the original row. With ID 0 the copy is then handled as a new
            ' review by ControleerReview and Cancel.
            Me.Review = (From a In unitOfWork.Review.AsNoTracking()
                          Where a.ID = Me.Review.ID
                         Select a).FirstOrDefault()
        End Using

        Me.Review.Name = ""
        Me.Review.ID = 0

        Me.Notify(Me.Review, New ViewUpdateArgs(True, CrudActie.Update, "CopyReview()", ""))
    End Sub

    Public Sub RemoveQuestion(question As ReviewQuestion)
        ' The question is marked for deletion and removed from the in-memory collection, so views
        ' stop showing it while the delete waits for the next Commit.
        _UnitOfWork.ReviewQuestion.Delete(question)
        If (Me.Review.ReviewQuestion.Contains(question)) Then
            Me.Review.ReviewQuestion.Remove(question)
        End If

        Me.Notify(Me.Review, New ViewUpdateArgs(True, CrudActie.None, "RemoveQuestion()", question))
    End Sub


#Region " IDisposable Support "

    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The shared unit of work is disposed once and set to Nothing, so later calls on this
        ' controller can no longer use it.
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

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
