' Shares drawing resources and a color palette through static members, for use when painting
' scheduler views. The pen, font and brush properties each create their object on first read and
' return that same instance afterwards; nothing here disposes them. AvailableColors builds its
' palette once and then serves the cached array. It does so by creating a temporary DevExpress
' scheduler control and copying the cell color of each resource color schema in reverse order. The
' private constructor prevents other code from creating instances, so callers use only the shared
' members.
Imports DevExpress.XtraScheduler

Public NotInheritable Class GantViewerHelper
    Public Shared ReadOnly Property Pen() As Pen
        Get
            If varPen Is Nothing Then
                varPen = New Pen(Color.FromArgb(142, 142, 142), 1)
            End If
            Return varPen
        End Get
    End Property
    Private Shared varPen As Pen

    Public Shared ReadOnly Property Font() As Font
        Get
            If varFont Is Nothing Then
                varFont = New Font("Courier", 11, FontStyle.Regular, GraphicsUnit.Pixel)
            End If
            Return varFont
        End Get
    End Property
    Private Shared varFont As Font

    Public Shared ReadOnly Property TextBrush() As SolidBrush
        Get
            If varTextBrush Is Nothing Then
                varTextBrush = New SolidBrush(Color.FromArgb(50, 50, 50))
            End If
            Return varTextBrush
        End Get
    End Property
    Private Shared varTextBrush As SolidBrush

    Public Shared ReadOnly Property SelectBrush() As SolidBrush
        Get
            If varSelectBrush Is Nothing Then
                varSelectBrush = New SolidBrush(Color.FromArgb(50, 50, 50))
            End If
            Return varSelectBrush
        End Get
    End Property
    Private Shared varSelectBrush As SolidBrush

    Public Const WS_EX_TRANSPARENT As Integer = &H20
    Public Const MAX_WIDTH_CELL As Integer = 14

#Region "#AvailableColors"
    Public Shared Function AvailableColors() As Color()
        ' Once the array exists it is returned without taking the lock.
        If varAvailableColors IsNot Nothing Then Return varAvailableColors
        Dim l As New List(Of Color)
        SyncLock varLock
            ' The control exists only to read its built-in color schemas and is disposed by the
            ' Using block as soon as the colors are copied.
            Using sc As New DevExpress.XtraScheduler.SchedulerControl

                sc.CreateControl()

                ' Walking from the last index down to zero stores the colors in reverse schema
                ' order. With three schemas, for example, the array holds schema 2, then schema 1,
                ' then schema 0.
                For i As Integer = sc.ResourceColorSchemas.Count - 1 To 0 Step -1
                    l.Add(sc.ResourceColorSchemas(i).Cell)
                Next

            End Using
            varAvailableColors = l.ToArray()
        End SyncLock
        Return varAvailableColors
    End Function

    Private Shared varAvailableColors() As Color
    Private Shared varLock As Object = New Object()
#End Region


    ''' <summary>
    ''' Being private, this constructor cannot be called from outside the class.
    ''' </summary>
    Private Sub New()
        varTextBrush = New SolidBrush(Color.FromArgb(50, 50, 50))
    End Sub


End Class
