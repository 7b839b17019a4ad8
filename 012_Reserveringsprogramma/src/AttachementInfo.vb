''' <summary>
''' Holds an attachment's data stream, MIME type and content ID, fixed at construction and exposed
''' only through read-only properties. It stores the stream reference it is given and neither copies
''' nor disposes that stream.
''' </summary>
Public Class AttachementInfo

    Private stream_Renamed As IO.Stream, mimeType_Renamed As String, contentId_Renamed As String

    Public Sub New(ByVal stream As IO.Stream, ByVal mimeType As String, ByVal contentId As String)
        stream_Renamed = stream
        mimeType_Renamed = mimeType
        contentId_Renamed = contentId
    End Sub


    Public ReadOnly Property Stream() As IO.Stream
        Get
            Return stream_Renamed
        End Get
    End Property


    Public ReadOnly Property MimeType() As String
        Get
            Return mimeType_Renamed
        End Get
    End Property


    Public ReadOnly Property ContentId() As String
        Get
            Return contentId_Renamed
        End Get
    End Property


End Class
