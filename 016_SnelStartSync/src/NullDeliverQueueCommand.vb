' Provides an IDeliverQueueCommand that does nothing, for when delivering queue messages should be
' skipped.
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Models
Imports Garrofen.Models.Commands

Public Class NullDeliverQueueCommand
    Implements IDeliverQueueCommand

    Public Function DeliverMessageAsync(command As ChannelManagerUpdateIdsCommand, Optional initialDelay As TimeSpan? = Nothing) As Task Implements IDeliverQueueCommand.DeliverMessageAsync
        ' The command and delay are ignored, so awaiting callers continue at once.
        Return Task.CompletedTask
    End Function
End Class
