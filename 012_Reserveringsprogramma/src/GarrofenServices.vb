' Hands commands to CommandHandler's queue for callers of IDeliverQueueCommand, wiring completion,
' failure, disposal and heartbeat handlers before queuing. Deliver blocks its calling thread,
' polling once per second, for as long as PriorityQueue holds a command flagged as a reservation;
' only then is the command queued. The loading-screen helpers return early for a Nothing command
' and for commands not meant for the loading screen while no reservation is pending. The class is
' registered as a single shared instance, so every caller sees the same PriorityQueue.
Imports System.Threading
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Dto
Imports Garrofen.Reserveringsprogramma.Api
Public Class GarrofenServices
    Implements IDeliverQueueCommand

    Friend HttpRequest As HttpRequestHelper = New HttpRequestHelper()

    Private PriorityQueue As Queue(Of Command) = New Queue(Of Command)()

    ''' <summary>
    ''' Runs only the loading-screen step; the command is not queued.
    ''' </summary>
    Public Sub DeliverInternalCommandInfo(_command As ICommand(Of Interfaces.IResult)) Implements IDeliverQueueCommand.DeliverInternalCommandInfo
        AddCommandToLoadingScreen(_command)
    End Sub

    Friend Sub Deliver(_command As ICommand(Of Interfaces.IResult)) Implements IDeliverQueueCommand.Deliver

        AddCommandToLoadingScreen(_command)


        ' Thread.Sleep blocks the calling thread, so a caller on the UI thread stays frozen until
        ' no reservation command remains in PriorityQueue.
        While IsReservation() 'When making reservation it may not be disturbed
            Thread.Sleep(1000)
        End While

        DeliverToQueueHandlerAndForget(_command)
    End Sub

    Friend Sub DeliverToQueueHandlerAndForget(_command As ICommand(Of Interfaces.IResult))
        ' If Output is Nothing, the exception is thrown on whichever thread raises Completed, and
        ' RemoveCommandFromLoadingScreen is skipped for that command.
        AddHandler _command.Completed, Sub(d, a)
                                           Dim _serverResult As IResult = _command.Output
                                           If _serverResult Is Nothing Then
                                               Throw New Exception("Output was null")
                                           End If

                                           RemoveCommandFromLoadingScreen(_command)
                                       End Sub

        AddHandler _command.Failed, Sub(_c, _f)
                                    End Sub

        AddHandler _command.Disposed, Sub(d, a)
                                      End Sub

        ' Captured by the heartbeat lambda; it counts the 30-second cycles spent waiting.
        Dim heartBeatTrace = 0
        ' Blocks the thread that raises HeartbeatStart until CommandRequestCompleted becomes true.
        ' Because it checks only every 30 seconds, completion can be noticed up to 30 seconds
        ' late.
        AddHandler _command.HeartbeatStart, Sub(_c)
                                                While Not _c.CommandRequestCompleted
                                                    heartBeatTrace = heartBeatTrace + 1
                                                    Thread.Sleep(30000)
                                                    'The Garrofen server can kill this request if longer than 60 seconds sleep 30
                                                End While
                                            End Sub

        ' Handlers are attached before queuing so that events raised once the command is running
        ' reach them.
        CommandHandler.QueueCommand(_command)
    End Sub

    Public Function IsReservation() As Boolean Implements IDeliverQueueCommand.IsReservation
        ' The null-conditional operators turn a Nothing queue into a Nothing result, which returns
        ' False. For example, a queue holding one command with IsReservation True gives a count of
        ' 1, so the method returns True.
        Dim result As List(Of Command) = PriorityQueue?.Where(Function(p) p.IsReservation)?.ToList()
        If result Is Nothing OrElse result.Count = 0 Then
            Return False
        End If
        Return True
    End Function

    Friend Sub DeliverToQueueHandlerAndForget(commandWithOutput As Command)
        ' The CType conversion throws if the Command does not implement ICommand(Of IResult).
        DeliverToQueueHandlerAndForget(CType(commandWithOutput, ICommand(Of Interfaces.IResult)))
    End Sub

    Private Sub AddCommandToLoadingScreen(commandWithOutput As ICommand(Of Interfaces.IResult))
        If commandWithOutput Is Nothing Then
            Return
        End If

        ' True when the command is not meant to be shown on the loading screen.
        Dim removeFromLoadingScreen As Boolean = commandWithOutput.ShowOnLoadingScreen = False


        ' Such commands return early unless a reservation is pending. For example, with
        ' ShowOnLoadingScreen False and an empty PriorityQueue, the method returns before reading
        ' the command info.
        If removeFromLoadingScreen AndAlso Not IsReservation() Then
            Return
        End If

        Dim content As ICommandInfo = commandWithOutput.GetCommand()
    End Sub

    Private Sub RemoveCommandFromLoadingScreen(commandWithOutput As ICommand(Of Interfaces.IResult),
        Optional lastMessage As String = "")
    End Sub
End Class
