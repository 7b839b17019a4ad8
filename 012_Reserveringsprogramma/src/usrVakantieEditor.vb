' A user control for editing a Vakantie's description, start date, end date and country. With the
' controller constructor, it registers itself as an observer of a VakantieBeheerController. The
' controller pushes model state in through UpdateView, and each user edit is passed back through
' the matching Wijzig method. The flag varInViewUpdate blocks the change handlers while the screen
' is being filled in code, so those updates do not feed back into the controller.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports Garrofen.Utils

Public Class usrVakantieEditor
    Implements IObserver(Of Vakantie, ViewUpdateArgs)

#Region " Properties "

    Private varController As VakantieBeheerController

    ''' <summary>
    ''' Starts True so that EditValueChanged events raised by InitializeComponent and
    ''' FillComboLanden are ignored; the parameterless constructor clears it once setup is done.
    ''' </summary>
    Private varInViewUpdate As Boolean = True   'True: UI wordt bijgewerkt.

    Private varIsReadOnly As Boolean

    Public Property IsReadOnly As Boolean
        Get
            Return varIsReadOnly
        End Get
        Set(value As Boolean)
            varIsReadOnly = value
            ' Only True acts on the controls; setting False afterwards just stores the flag and
            ' leaves the controls as they are.
            If value Then
                SetReadOnly(Me)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Walks the control tree recursively. Editors become ReadOnly so their values stay readable,
    ''' the Gantt viewer uses its own flag, and grids are disabled as a whole without descending.
    ''' Any other control is disabled, and containers first have their children processed.
    ''' </summary>
    Private Sub SetReadOnly(control As Control)
        If TypeOf control Is BaseEdit Then
            CType(control, BaseEdit).Properties.ReadOnly = True
        ElseIf TypeOf control Is GanttViewerPerJaar Then
            CType(control, GanttViewerPerJaar).IsReadOnly = True
        ElseIf TypeOf control Is DevExpress.XtraGrid.GridControl Then
            control.Enabled = False
        Else
            If control.Controls.Count > 0 Then
                For Each ctrl As Control In control.Controls
                    SetReadOnly(ctrl)
                Next
                control.Enabled = False
            Else
                control.Enabled = False
            End If
        End If
    End Sub

#End Region 'Properties

#Region " Constructor "
    Public Sub New()
        InitializeComponent()
        FillComboLanden(LandLijstController.InstanceGet().FetchAll())
        varInViewUpdate = False
    End Sub

    Public Sub New(controller As VakantieBeheerController)
        ' Runs InitializeComponent and the country fill first, so the controls exist before the
        ' labels are set and the observer is added.
        Me.New()

        varController = controller
        varController.AddObserver(Me)

        grpVakantie.Text = My.Resources.UIStrings.Vakantie
        lblNaam.Text = My.Resources.UIStrings.Naam
        lblVanaf.Text = My.Resources.UIStrings.Vanaf1
        lblTotEnMet.Text = My.Resources.UIStrings.TotEnMet1
        lblLand.Text = My.Resources.UIStrings.Land1
    End Sub

#End Region ' Constructor

#Region " IObserver "

    Public Property DisableNotify As Boolean Implements IObserver(Of Vakantie, ViewUpdateArgs).DisableNotify

    Public Sub UpdateView(observable As Vakantie, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Vakantie, ViewUpdateArgs).UpdateView
        varInViewUpdate = True
        Try
            txtOmschrijving.Text = observable.Omschrijving
            txtVanaf.EditValue = observable.Vanaf
            txtTotEnMet.EditValue = observable.TotEnMet
            cmbLand.EditValue = observable.LandId
        Catch ex As Exception
            'Vang alle exceptions af die kunnen ontstaan bij het bijwerken van het scherm.
        Finally
            ' In Finally so the flag is reset even when an assignment throws; otherwise every
            ' later user edit would be ignored.
            varInViewUpdate = False
        End Try
    End Sub

#End Region 'IObserver

#Region " Handlers "

    Private Sub txtOmschrijving_EditValueChanged(sender As Object, e As EventArgs) Handles txtOmschrijving.EditValueChanged
        If varInViewUpdate Then Return
        varController.WijzigOmschrijving(txtOmschrijving.Text)
    End Sub

    Private Sub FillComboLanden(landen As List(Of Land))
        cmbLand.Properties.ValueMember = "Id"
        cmbLand.Properties.PopupWidth = DrawingUtils.PixelsToScreen(600)
        cmbLand.Properties.DisplayMember = "Landnaam"
        ' Each Land becomes a row whose Vertalingen joins its LandOmschrijving entries with ", ".
        ' ValueMember Id makes EditValue the country ID that cmbLand_EditValueChanged converts
        ' with CInt.
        cmbLand.Properties.DataSource = landen.Select(Function(l) New With {.Id = l.ID, .Landnaam = l.Landnaam, .Vertalingen = String.Join(", ", l.LandOmschrijving)})

        cmbLand.Properties.Columns.Clear()
        ' The column widths of 200 and 400 add up to the popup width of 600 set above, all scaled
        ' through PixelsToScreen.
        cmbLand.Properties.Columns.Add(New LookUpColumnInfo("Landnaam", DrawingUtils.PixelsToScreen(200)))
        cmbLand.Properties.Columns.Add(New LookUpColumnInfo("Vertalingen", DrawingUtils.PixelsToScreen(400)))
    End Sub

    Private Sub txtVanaf_EditValueChanged(sender As Object, e As EventArgs) Handles txtVanaf.EditValueChanged
        If varInViewUpdate Then Return
        varController.WijzigVanaf(CDate(txtVanaf.EditValue))
    End Sub

    Private Sub txtTotEnMet_EditValueChanged(sender As Object, e As EventArgs) Handles txtTotEnMet.EditValueChanged
        If varInViewUpdate Then Return
        varController.WijzigTotEnMet(CDate(txtTotEnMet.EditValue))
    End Sub

    Private Sub cmbLand_EditValueChanged(sender As Object, e As EventArgs) Handles cmbLand.EditValueChanged
        If varInViewUpdate Then Return
        varController.WijzigLand(CInt(cmbLand.EditValue))
    End Sub


#End Region 'Handlers

End Class
