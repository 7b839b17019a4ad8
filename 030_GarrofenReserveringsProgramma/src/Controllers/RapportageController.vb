Option Strict On
Option Explicit On
Option Infer Off
Imports Garrofen.Data.Models

Namespace Controllers
    ''' <summary>
    ''' De Class van CbsRapportRegel brengt de landen van PostAdres naar Cbs code
    ''' </summary>
    Public Class CbsRapportRegel
        Public Property Land As String
        Public Property AantalPersonen As Integer
        Public Property AantalOvernachtingen As Integer
        Public Property HuisjesOvernachtingen As Integer
    End Class


    ''' <summary>
    ''' Class for Kosten DagRapportage to populate excel creation easier.  
    ''' </summary>
    Public Class KostenDagRapportage
        ''' <summary>
        ''' Nullable, so a row may have no Id.
        ''' </summary>
        Public Property Id As Integer?
        Public Property Code As String
        Public Property Groep As String
        Public Property PrijsInclusief As Decimal
        Public Property PrijsExclusief As Decimal
        Public Property Touroperator As String
        Public ReadOnly Property StatusText As String
            Get
                ' Converted on every read, so it always follows Status. CType does not reject
                ' integers without a ReserveringStatus member.
                Return ExtionsionReserveringStatus.ToEnumString(CType(Status, ReserveringStatus))
            End Get
        End Property
        Public Property Status As Integer
        Public Property Dag As Date
        Public Property EenheidPrijs As Decimal
        Public Property TouroperatorProvisiePercentage As Decimal?
        Public Property TouroperatorProvisieBedrag As Decimal?
    End Class

End Namespace
