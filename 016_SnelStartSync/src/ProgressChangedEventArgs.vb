''' <summary>
''' Event data for reporting progress: a description, an integer progress value, an optional error
''' message and a Status. The two-argument constructor sets only the description and progress, so
''' Foutmelding stays Nothing and Status keeps its default value. The four-argument constructor also
''' sets the error message and status. ToString returns OmschrijvingMain, so showing the object in a
''' list or log shows its description. All four properties can be written, so a handler receiving
''' the object can change its values.
''' </summary>
Public Class ProgressChangedEventArgs
    Inherits EventArgs

    Private _Foutmelding As String
    Private _OmschrijvingMain As String
    Private _ProgressMain As Integer
    Private _Status As Status

    Public Overrides Function ToString() As String
        Return OmschrijvingMain
    End Function
    Public Sub New(omschrijvingMain As String, progressMain As Integer)
        Me.OmschrijvingMain = omschrijvingMain
        Me.ProgressMain = progressMain
    End Sub
    Public Sub New(omschrijvingMain As String, progressMain As Integer, foutmelding As String, status As Status)
        Me.Foutmelding = foutmelding
        Me.OmschrijvingMain = omschrijvingMain
        Me.ProgressMain = progressMain
        Me.Status = status
    End Sub


    Public Property Foutmelding As String
        Get
            Return _Foutmelding
        End Get
        Set(value As String)
            _Foutmelding = value
        End Set
    End Property

    Public Property OmschrijvingMain As String
        Get
            Return _OmschrijvingMain
        End Get
        Set(value As String)
            _OmschrijvingMain = value
        End Set
    End Property
    Public Property ProgressMain As Integer
        Get
            Return _ProgressMain
        End Get
        Set(value As Integer)
            _ProgressMain = Value
        End Set
    End Property

    Public Property Status As Status
        Get
            Return _Status
        End Get
        Set(value As Status)
            _Status = Value
        End Set
    End Property
End Class
