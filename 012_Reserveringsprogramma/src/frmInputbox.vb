Public Class frmInputbox
    ''' <summary>
    ''' Private, so the dialog is only built through ShowInputBox.
    ''' </summary>
    Private Sub New()
        ' De volgende aanroep is nodig voor de Windows Form Designer.
        InitializeComponent()
        ' Voeg code voor initialisatie toe na de aanroep van InitializeComponent()
        btnCancel.Text = My.Resources.UIStrings.Annuleren
        btnOk.Text = My.Resources.UIStrings.Ok
        Me.Text = My.Resources.UIStrings.GeefWaardeIn
    End Sub
    ''' <summary>
    ''' Displays a form styled InputBox
    ''' </summary>
    ''' <param name="caption">The text to display in the title bar of the input box.</param>
    ''' <param name="message">Thext to display to the user, describing what is required</param>
    ''' <param name="mask">The mask to format the input field, "d" would be used for numeric input only see XtraEditor MaskEditor for more details.</param>
    ''' <param name="result">The result of the input as a string, cast accordingly</param>
    ''' <returns>A DialogResult of the button pressed</returns>
    ''' <remarks>
    ''' A form styled InputBox with a maskable input edit with a message, 2 buttons
    ''' and the form styled in the current DevExpress theme with access to the form and its
    ''' components using the standard dot notation. Use as follows:
    ''' <example>
    ''' <code>
    ''' Dim result As Object
    ''' Dim dr As DialogResult = frmInputbox.ShowInputBox("Title", "Enter x number", "d", result)
    ''' If dr=DialogResult.OK
    '''    MessageBox.Show(CType(result, Integer))
    ''' End If
    ''' </code>
    ''' </example>
    ''' </remarks>
    Public Shared Function ShowInputBox(ByVal caption As String, ByVal message As String, ByVal mask As String, ByRef result As Object) As DialogResult
        Using frm As New frmInputbox
            frm.Text = caption
            frm.LabelControl2.Text = message
            ' The mask is applied before ShowDialog so input is restricted from the first
            ' keystroke.
            frm.TextEdit1.Properties.Mask.EditMask = mask
            Dim dr As DialogResult = frm.ShowDialog
            ' Read before Using disposes the form. It is also set on Cancel, so callers must check
            ' the returned DialogResult first.
            result = frm.TextEdit1.EditValue
            Return dr
        End Using
    End Function

    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        ' OK has no designer DialogResult, unlike Cancel, so it is set here.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmInputbox_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Focus goes to the text field on Shown, so typing can start at once.
        TextEdit1.Focus()
    End Sub
End Class
