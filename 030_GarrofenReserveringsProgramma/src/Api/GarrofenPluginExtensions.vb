Namespace Api
    Public Module GarrofenPluginExtensions
        ''' <summary>
        ''' Click handler of a main-window plug-in's ribbon button (012 frmMain adds it with
        ''' AddressOf p.Open): runs the plug-in.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub Open(plugin As IGarrofenPluginMain, sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            plugin.Execute()
        End Sub
    End Module
End Namespace
