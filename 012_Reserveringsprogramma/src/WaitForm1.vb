''' <summary>
''' The "please wait" form that SplashScreenManager.ShowForm shows during long operations.
''' </summary>
Public Class WaitForm1
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
