''' <summary>
''' Cost-and-count report that selects the departure cost list, then calls Initialize.
''' </summary>
Public Class VertrekKostenLijst
    Inherits KostenAantallenReport

    Public Sub New()
        Me._lijst = Garrofen.Business.Interfaces.AnalyseType.VertrekKostenLijst
        Initialize()
    End Sub
End Class
