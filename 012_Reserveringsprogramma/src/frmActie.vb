' Builds one ActieBeheerController and hands that same instance to the usrActieEditor filling the
' panel, so the editor works on whatever Read or Create loaded into it. OnItemOpslaan saves
' through the same controller. Closing the window stores its bounds and disposes both the control
' and the controller.
Imports DevExpress.XtraEditors
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Reserveringsprogramma.My.Resources

''' <summary>
''' Window around usrActieEditor for one special offer (Actie): Read opens a stored one, Create a
''' new one; Opslaan writes it through ActieBeheerController. Position and size are kept in the
''' frmAct* settings.
''' </summary>
Public Class frmActie

    Private ReadOnly varController As New ActieBeheerController()
    Private ReadOnly varControl As usrActieEditor

    Public Property Id As Integer

    Public Sub New()
        InitializeComponent()
        varControl = New usrActieEditor(varController) With {.Dock = DockStyle.Fill}
        PanelControl1.Controls.Add(varControl)
        UIHelper.PositionForm(Me, My.Settings.frmActLeft, My.Settings.frmActTop, My.Settings.frmActWidth, My.Settings.frmActHeight, My.Settings.frmActMaximized)
    End Sub

    Public Sub Read(id As Integer)
        Try
            varController.Read(id)
            ' Id changes only when Read succeeds; on a failure the message is shown and Id keeps
            ' its earlier value.
            Me.Id = id
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetLezenVanHetItemX0, ex.Message), UIStrings.LezenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Public Sub Create()
        varController.Create()
    End Sub

    Protected Overrides Function OnItemOpslaan() As Boolean
        Try
            varController.Update()
            ' Id is read back from the controller's object after Update rather than kept from
            ' Read, so after saving an item made with Create, Id holds the ID the controller then
            ' reports.
            Id = varController.GetObservableObject().ID
            Return True
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetOpslaanX0, ex.Message), UIStrings.OpslaanMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    Private Sub frmActie_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        My.Settings.frmActLeft = Left
        My.Settings.frmActTop = Top
        My.Settings.frmActWidth = Width
        My.Settings.frmActHeight = Height
        My.Settings.frmActMaximized = WindowState = FormWindowState.Maximized
        ' The editor is disposed before the controller it was built with.
        varControl.Dispose()
        varController.Dispose()
    End Sub
End Class
