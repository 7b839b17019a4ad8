Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Interfaces
Imports Garrofen.Messaging.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Unity
Imports Xunit

Public Class StartContainerTests
    ' The container the program's Startup builds, asked for what frmMain takes from it; a missing
    ' registration makes Resolve throw.
    <Fact>
    Public Sub TheStartContainerResolvesWhatTheMainWindowTakes()
        Global.Reserveringsprogramma.StartContainer.Configure()
        Dim container = Garrofen.Shared.Container.RootContainer
        Assert.NotNull(container.Resolve(Of IHaveConnectionString)())
        Assert.NotNull(container.Resolve(Of IFeatureFlagValidator)())
        Assert.NotNull(container.Resolve(Of IReserveringBeheerController)())
        Assert.NotNull(container.Resolve(Of IDispatcher)())
        ' frmRefund completes a refund through this handler.
        Assert.NotNull(container.Resolve(Of IHandleAsync(Of Garrofen.Business.Requests.CompletePaymentRequest, PaymentResult))())
    End Sub
End Class
