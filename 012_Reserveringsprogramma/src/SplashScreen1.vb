''' <summary>
''' The program's start-up splash screen; frmMain leaves it open when it closes the other forms.
''' </summary>
Public Class SplashScreen1
    Public Sub New()
        InitializeComponent()
        lblTitel.Text = My.Application.Info.Title
        lblVersie.Text = My.Application.Info.Version.ToString()
    End Sub
End Class
