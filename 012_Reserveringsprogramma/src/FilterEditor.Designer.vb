<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterEditor
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overschrijft de methode Dispose om de lijst met onderdelen op te schonen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Vereist door de Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Opmerking: de volgende procedure is vereist voor de Windows Form Designer
    'Kan worden gewijzigd met de Windows Form Designer.  
    'Gebruik de code-editor niet om deze te wijzigen.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        FilterEditorControl1 = New DevExpress.DataAccess.UI.FilterEditorControl()
        SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        SuspendLayout()
        ' 
        ' FilterEditorControl1
        ' 
        FilterEditorControl1.ActiveView = DevExpress.XtraFilterEditor.FilterEditorActiveView.TreeAndMemoEditor
        FilterEditorControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        FilterEditorControl1.AppearanceEmptyValueColor = Color.Empty
        FilterEditorControl1.AppearanceFieldNameColor = Color.Empty
        FilterEditorControl1.AppearanceGroupOperatorColor = Color.Empty
        FilterEditorControl1.AppearanceOperatorColor = Color.Empty
        FilterEditorControl1.AppearanceValueColor = Color.Empty
        FilterEditorControl1.Location = New Point(0, 0)
        FilterEditorControl1.Name = "FilterEditorControl1"
        FilterEditorControl1.Size = New Size(738, 374)
        FilterEditorControl1.TabIndex = 0
        FilterEditorControl1.Text = "FilterEditorControl1"
        FilterEditorControl1.UseMenuForOperandsAndOperators = False
        ' 
        ' SimpleButton1
        ' 
        SimpleButton1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        SimpleButton1.Location = New Point(651, 380)
        SimpleButton1.Name = "SimpleButton1"
        SimpleButton1.Size = New Size(75, 22)
        SimpleButton1.TabIndex = 1
        SimpleButton1.Text = "Cancel"
        ' 
        ' SimpleButton2
        ' 
        SimpleButton2.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        SimpleButton2.Location = New Point(570, 380)
        SimpleButton2.Name = "SimpleButton2"
        SimpleButton2.Size = New Size(75, 22)
        SimpleButton2.TabIndex = 2
        SimpleButton2.Text = "Ok"
        ' 
        ' SimpleButton3
        ' 
        SimpleButton3.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        SimpleButton3.Location = New Point(12, 380)
        SimpleButton3.Name = "SimpleButton3"
        SimpleButton3.Size = New Size(75, 22)
        SimpleButton3.TabIndex = 3
        SimpleButton3.Text = "Geavanceerd"
        ' 
        ' FilterEditor
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(738, 414)
        Controls.Add(SimpleButton3)
        Controls.Add(SimpleButton2)
        Controls.Add(SimpleButton1)
        Controls.Add(FilterEditorControl1)
        Name = "FilterEditor"
        Text = "FilterEditor"
        ResumeLayout(False)
    End Sub

    Friend WithEvents FilterEditorControl1 As DevExpress.DataAccess.UI.FilterEditorControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
End Class
