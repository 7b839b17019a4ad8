Imports Garrofen.Data
Imports Garrofen.Models

Namespace Controllers
    ''' <summary>
    ''' The commission agreements an accommodation can be linked to (012's accommodation editor).
    ''' </summary>
    Public Class CommissionAgreementsController
        Implements IDisposable

        Private ReadOnly _unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)

        ''' <summary>
        ''' The agreements that are not deleted.
        ''' </summary>
        Public Function GetAgreements() As Task(Of List(Of CommisionAgreement))
            Return _unitOfWork.CommisionAgreement.GetAsync(Function(a) a.IsDeleted Is Nothing)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _unitOfWork.Dispose()
        End Sub
    End Class
End Namespace
