' Takes over the report designer's save, save-as and close commands so that a changed layout is
' written into two in-memory streams instead of to disk: one from SaveLayout and one as XML.
' Callers read the rewound streams through the properties after a save. Disposing the handler
' disposes both streams.
Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UserDesigner

''' <summary>
''' Defines a custom save command handler.
''' </summary>
Public Class SaveCommandHandler
    Implements ICommandHandler, IDisposable

    Private panel As XRDesignPanel
    Private disposedValue As Boolean

    Private _memorystream As New MemoryStream
    Private _memorystreamXml As New MemoryStream

    ReadOnly Property Memorystream As MemoryStream
        Get
            Return _memorystream
        End Get
    End Property

    ReadOnly Property MemorystreamXml As MemoryStream
        Get
            Return _memorystreamXml
        End Get
    End Property

    Public Sub New(ByVal panel As XRDesignPanel)
        Me.panel = panel
    End Sub


    Public Sub HandleCommand(ByVal command As ReportCommand, ByVal args() As Object) Implements DevExpress.XtraReports.UserDesigner.ICommandHandler.HandleCommand
        ' Only a changed report is saved. On Closing, a No answer returns at once and skips the
        ' save.
        If panel.ReportState = ReportState.Changed Then
            If command = ReportCommand.Closing Then
                If XtraMessageBox.Show(My.Resources.UIStrings.WijzigingenOpslaan, My.Resources.UIStrings.WijzigingenOpslaan, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Return
                End If
            End If
            Save()
        End If
        ' Save As first stores a changed layout in memory, then still opens the designer's own
        ' save dialog.
        If command = ReportCommand.SaveFileAs Then
            panel.SaveReportAs()
        End If
    End Sub

    Public Function CanHandleCommand(ByVal command As ReportCommand, ByRef useNextHandler As Boolean) As Boolean _
        Implements DevExpress.XtraReports.UserDesigner.ICommandHandler.CanHandleCommand
        ' Claims only SaveFile, SaveFileAs and Closing, and clears useNextHandler for them so the
        ' default handler does not also run. Every other command passes on.
        useNextHandler = (command <> ReportCommand.SaveFile) AndAlso (command <> ReportCommand.SaveFileAs) AndAlso (command <> ReportCommand.Closing)
        Return Not useNextHandler
    End Function

    Private Sub Save()
        panel.Report.SaveLayout(_memorystream)
        panel.Report.SaveLayoutToXml(_memorystreamXml)
        ' Rewinding lets readers start at the beginning of the layout just written.
        _memorystream.Position = 0
        _memorystreamXml.Position = 0
        ' Marking the report saved stops later commands from saving again until it is edited.
        panel.ReportState = ReportState.Saved
    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                _memorystream.Dispose()
                _memorystream = Nothing
                _memorystreamXml.Dispose()
                _memorystreamXml = Nothing
            End If
            disposedValue = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
