' Builds the booking-state report on two Moq mocks and checks which filters reach
' IReportController.GetBoekingStand. The callback captures the group list and customer types it
' receives. The report's parameters, set per group from the accommodation mock's groups, decide
' those filters.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Moq
Imports Xunit

Public Class BoekingstandReportTests
    <Fact>
    Public Sub GuestsOnlyAndTheTickedGroupsReachTheController()
        Dim reports = New Mock(Of IReportController)()
        Dim accommodations = New Mock(Of IAccommodationController)()
        accommodations.Setup(Function(a) a.GetAllGroups(False, Nothing)).Returns(New List(Of ReserveringGroep) From {
            New ReserveringGroep With {.ID = 4, .Naam = "Bos"}, New ReserveringGroep With {.ID = 9, .Naam = "Strand"}})
        Dim groups As List(Of Integer) = Nothing, types As List(Of KlantType) = Nothing
        reports.Setup(Function(r) r.GetBoekingStand(It.IsAny(Of Integer), It.IsAny(Of List(Of Integer)), It.IsAny(Of Boolean), It.IsAny(Of List(Of KlantType)), It.IsAny(Of Boolean), It.IsAny(Of Boolean), It.IsAny(Of Boolean), It.IsAny(Of Date?), It.IsAny(Of DateType))) _
            .Callback(Sub(y As Integer, g As List(Of Integer), h As Boolean, k As List(Of KlantType), o As Boolean, c As Boolean, n As Boolean, p As Date?, d As DateType)
                          groups = g : types = k
                      End Sub).Returns(New List(Of Boekingsstand)())
        Dim report = New BoekingstandReport(reports.Object, accommodations.Object)
        report.Parameters("KlantType").Value = 1
        ' Unticking the parameter named after group 9's ID leaves only group 4, and KlantType 1
        ' sends guests alone.
        report.Parameters("9").Value = False
        report.CreateDocument()
        Assert.Equal(New Integer() {4}, groups.ToArray())
        Assert.Equal(New KlantType() {KlantType.Gast}, types.ToArray())
    End Sub
End Class
