Namespace Controllers
''' <summary>
''' The optional price variants of a room rate, by occupancy and guest type.
''' </summary>
Public Class PrijsVarianten
    ''' <summary>
    ''' The one person rate
    ''' </summary>
    Public Property SingeStay As Decimal?
    ''' <summary>
    ''' The current standard rate
    ''' </summary>
    Public Property Standaard As Decimal?
    ''' <summary>
    ''' The exact rate for three people
    ''' </summary>
    Public Property TripleStay As Decimal?
    ''' <summary>
    ''' The rate for four person exactly
    ''' </summary>
    Public Property QuadStay As Decimal?
    ''' <summary>
    ''' The rate for an extra person
    ''' </summary>
    Public Property ExtraPerson As Decimal?
    ''' <summary>
    ''' Price for baby
    ''' </summary>
    Public Property Baby As Decimal?
    ''' <summary>
    ''' Price for a child
    ''' </summary>
    Public Property Child As Decimal?
    ''' <summary>
    ''' Price for a senior
    ''' </summary>
    Public Property Senior As Decimal?
End Class
End Namespace
