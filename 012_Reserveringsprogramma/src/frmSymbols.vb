' Shows a floating palette of accented letters that does not take activation. Clicking a letter
' types it into the text editor that has focus on the owner form. Load builds one fixed-size
' button per character. Each click follows the owner's active-control chain to find the editor and
' replace its selection. Disposed detaches the click handlers and disposes the buttons.
Imports DevExpress.XtraEditors

Public Class frmSymbols
    Private ReadOnly _characters As String() = {
        "à", "á", "â", "ã", "ä",
        "è", "é", "ê", "ë",
        "ì", "í", "î", "ï",
        "ò", "ó", "ô", "õ", "ö",
        "ù", "ú", "û", "ü",
        "À", "Á", "Â", "Ã", "Ä",
        "È", "É", "Ê", "Ë",
        "Ì", "Í", "Î", "Ï",
        "Ò", "Ó", "Ô", "Õ", "Ö",
        "Ù", "Ú", "Û", "Ü",
        "ß"
    }

    Public Sub New()
        InitializeComponent()
        TopMost = True
    End Sub

    ''' <summary>
    ''' Returning True keeps the owner form active when the palette appears, so its focused editor
    ''' stays the target of the clicks.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    Private Sub frmSymbols_Load(sender As Object, e As EventArgs) Handles Me.Load
        For Each c In _characters
            AddButton(c)
        Next
    End Sub

    Private Sub AddButton(character As String)
        Dim button = New SimpleButton

        AddHandler button.Click, AddressOf ButtonClick

        button.Text = character
        button.Font = New Font(button.Font.FontFamily, 12)
        button.AutoSize = False

        button.Height = 35
        button.Width = 35

        ' Buttons cannot take focus, so a click leaves the owner's active control unchanged.
        button.AllowFocus = False
        button.Padding = New Padding(2)
        button.Margin = New Padding(1)
        FlowLayoutPanel1.Controls.Add(button)
    End Sub
    Public Shared Function FindFocusedControl(ByVal control As Control) As Control
        Dim container = TryCast(control, IContainerControl)
        Do While container IsNot Nothing
            control = container.ActiveControl
            container = TryCast(control, IContainerControl)
            ' The search stops at an inner mask box and returns that box's parent, so the cast to
            ' TextEdit in ButtonClick can succeed.
            If TypeOf control Is TextBoxMaskBox Then
                Return control.Parent
            End If
        Loop
        Return control
    End Function

    Private Sub ButtonClick(sender As Object, e As EventArgs)
        Dim c = FindFocusedControl(Owner.ActiveControl)
        Dim ctrl = TryCast(c, TextEdit)

        If ctrl IsNot Nothing Then
            Dim index = ctrl.SelectionStart
            If ctrl.SelectionLength > 0 Then
                ctrl.Text = ctrl.Text.Remove(index, ctrl.SelectionLength)
            End If

            ctrl.Text = ctrl.Text.Insert(index, CType(sender, SimpleButton).Text)
            ' Places the caret just after the inserted character, so an index of 3 becomes 4.
            ctrl.SelectionStart = index + 1

            ctrl.Select()
        End If
    End Sub

    Private Sub frmSymbols_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        For Each b As SimpleButton In FlowLayoutPanel1.Controls
            RemoveHandler b.Click, AddressOf ButtonClick
            b.Dispose()
        Next
    End Sub
End Class
