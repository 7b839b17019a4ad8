Imports Garrofen.ReserveringsProgramma.Koppeling

Namespace Sync
''' <summary>
''' Progress report for a sync run. It carries a description and a progress value, plus an optional
''' error and status.
''' </summary>
Public Class ProgressChangedEventArgs
    Inherits EventArgs

    Private _Foutmelding As String
    Private _OmschrijvingMain As String
    Private _ProgressMain As Integer
    Private _Status As Status

    ''' <summary>
    ''' Lists and logs that call ToString show only the description.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.OmschrijvingMain
    End Function

    ''' <summary>
    ''' Gebruikt om het ProgressBar element in Main te veranderen.
    ''' </summary>
    Public Sub New(omschrijvingMain As String, progressMain As Integer)
        Me.OmschrijvingMain = omschrijvingMain
        Me.ProgressMain = progressMain
    End Sub

    ''' <summary>
    ''' Gebruikt om het ProgressBar element in Main te veranderen.
    ''' </summary>
    Public Sub New(omschrijvingMain As String, progressMain As Integer, ByVal foutmelding As String, ByVal status As Status)
        Me.Foutmelding = foutmelding
        Me.OmschrijvingMain = omschrijvingMain
        Me.ProgressMain = progressMain
        Me.Status = status
    End Sub

    ''' <summary>
    ''' geeft de foutmeldingweer.
    ''' </summary>
    Public Property Foutmelding() As String
        Get
            Return Me._Foutmelding
        End Get
        Set
            Me._Foutmelding = Value
        End Set
    End Property

    ''' <summary>
    ''' geeft de Omschrijving voor de processen ontbreken.
    ''' </summary>
    Public Property OmschrijvingMain() As String
        Get
            Return Me._OmschrijvingMain
        End Get
        Set
            Me._OmschrijvingMain = Value

        End Set
    End Property

    ''' <summary>
    ''' geefd de processpercentage terug voor de process.
    ''' </summary>
    Public Property ProgressMain() As Integer
        Get
            Return Me._ProgressMain
        End Get
        Set
            Me._ProgressMain = Value

        End Set
    End Property

    ''' <summary>
    ''' geeft de status van het process terug.
    ''' </summary>
    Public Property Status() As Status
        Get
            Return Me._Status
        End Get
        Set
            Me._Status = Value
        End Set
    End Property
End Class
End Namespace
