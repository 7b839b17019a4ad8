''' <summary>
''' The program's start-up splash screen; frmMain leaves it open when it closes the other forms.
''' </summary>
Public Class SplashScreen1
    Public Sub New()
        InitializeComponent()
        lblTitel.Text = If(My.Application.Info.Title <> "", My.Application.Info.Title, My.Application.Info.AssemblyName)
        lblVersie.Text = My.Application.Info.Version.ToString()
    End Sub
End Class
