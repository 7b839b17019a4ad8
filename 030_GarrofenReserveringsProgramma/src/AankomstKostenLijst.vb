''' <summary>
''' Cost-and-count report that selects the arrival cost list, then calls Initialize.
''' </summary>
Public Class AankomstKostenLijst
    Inherits KostenAantallenReport

    Public Sub New()
        Me._lijst = Garrofen.Business.Interfaces.AnalyseType.AankomstKostenLijst
        Initialize()
    End Sub
End Class
