' An about box that fills its labels on load from assembly information and localized resource
' strings, and closes itself when it loses focus or its button is clicked.
Option Compare Text

Imports System.Diagnostics.CodeAnalysis
Imports DevExpress.XtraEditors

<SuppressMessage("Potential Code Quality Issues", "RECS0096:Type parameter is never used")>
<SuppressMessage("Potential Code Quality Issues", "RECS0101:Namespace declarations should not have duplicate imports")>
<SuppressMessage("Potential Code Quality Issues", "RECS0091:NULL check can be simplified")>
Public NotInheritable Class Info

    Private Sub Info_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Close()
    End Sub

    Private Sub Info_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CenterToParent()

        ' When the assembly title is empty, the assembly name without extension goes into the
        ' caption format instead.
        Me.Text = String.Format(My.Resources.UIStrings.OverX0, If(My.Application.Info.Title <> "", My.Application.Info.Title, System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)))
        Me.LabelProductName.Text = My.Application.Info.ProductName
        ' Only major, minor and build are passed, so the revision number never appears.
        Me.LabelVersion.Text = String.Format(My.Resources.UIStrings.VersieX0X100, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.SimpleButton1.Text = My.Resources.UIStrings.Sluiten
        ' This runs after the formatted caption, so this string is what the window finally shows.
        Me.Text = My.Resources.UIStrings.Info
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Close()
    End Sub

End Class
