' Sets up a price overview user control and reacts when a new database is opened. The constructor
' sets today's date and the standard price type, localizes the captions, restores the view options
' from user settings, assigns icons and fills the occupancy combo box. OpenNewDatabase sets the
' edit buttons from the current user's permissions, then raises OpenDatabase so subscribers can
' respond. The icons are rendered into fields once, when the control is created.
Imports Garrofen.Data.Models
Imports DevExpress.Utils.Svg
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraScheduler
Imports Garrofen.Business.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers

Partial Public Class usrPrijzenbeheer
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Each control instance creates its own controller as soon as the control is constructed.
    ''' </summary>
    Private _groepController As New ReserveringGroepBeheerController(False)

#Region "SKINS EN COLORS"

    ''' <summary>
    ''' Fixed colors that do not come from the active skin.
    ''' </summary>
    Private _occupiedColor As Color = Color.FromArgb(75, 75, 75)
    Private _lightGreen As Color = Color.LightGreen
    Private _lightGray As Color = Color.LightGray
    Private _foreColor As Color = Color.FromArgb(25, 25, 25)
    Private _groupColor As Color = Color.Orange

#End Region

#Region "Publieke variabelen"

    Private _selectedPrices As New List(Of Point)

#End Region

#Region "PRIVATE VARIABELEN"

    ''' <summary>
    ''' Starts True, so it is already set while the constructor assigns the initial date to
    ''' BarEditItem1. The constructor clears it right after that assignment.
    ''' </summary>
    Private varInViewUpdate As Boolean = True

#End Region

#Region "OBJECTCONTAINER"

    ''' <summary>
    ''' The default of 31 holds only until the constructor replaces it with the value stored in user
    ''' settings.
    ''' </summary>
    Private _numberOfItems As Integer = 31
    ''' <summary>
    ''' Each image is rendered once from its SVG resource, at 15 or 10 pixels scaled by
    ''' PixelsToScreen. The resulting bitmaps are kept for the lifetime of the control.
    ''' </summary>
    Private _largeDeleteImage As Image = SvgImageExtension.Render(My.Resources.svgImages.delete, New Size(Utils.DrawingUtils.PixelsToScreen(15), Utils.DrawingUtils.PixelsToScreen(15)))
    Private _smallDeleteImage As Image = SvgImageExtension.Render(My.Resources.svgImages.delete, New Size(Utils.DrawingUtils.PixelsToScreen(10), Utils.DrawingUtils.PixelsToScreen(10)))
    Private _smallCurrency As Image = SvgImageExtension.Render(My.Resources.svgImages.currency_euro, New Size(Utils.DrawingUtils.PixelsToScreen(10), Utils.DrawingUtils.PixelsToScreen(10)))
    Private _smallnavigate_rightImage As Image = SvgImageExtension.Render(My.Resources.svgImages.navigate_right, New Size(Utils.DrawingUtils.PixelsToScreen(10), Utils.DrawingUtils.PixelsToScreen(10)))
    Private _smallnavigate_leftImage As Image = SvgImageExtension.Render(My.Resources.svgImages.navigate_left, New Size(Utils.DrawingUtils.PixelsToScreen(10), Utils.DrawingUtils.PixelsToScreen(10)))
    Private _smallsign_warningImage As Image = SvgImageExtension.Render(My.Resources.svgImages.sign_warning, New Size(Utils.DrawingUtils.PixelsToScreen(10), Utils.DrawingUtils.PixelsToScreen(10)))
    Private _largesign_warningImage As Image = SvgImageExtension.Render(My.Resources.svgImages.sign_warning, New Size(Utils.DrawingUtils.PixelsToScreen(15), Utils.DrawingUtils.PixelsToScreen(15)))
    Private _smallEditImage As Image = SvgImageExtension.Render(My.Resources.svgImages.edit, New Size(Utils.DrawingUtils.PixelsToScreen(10), Utils.DrawingUtils.PixelsToScreen(10)))

#End Region

#Region "NEW DATABASE"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _currentDate = Date.Now.Date

        ' The date editor and the date field start on the same value, today's date with the time
        ' part cleared.
        BarEditItem1.EditValue = _currentDate
        _prijsType = PrijsType.Standaard

        varInViewUpdate = False

        ' Captions come from the resource strings, so they follow the resource language instead of
        ' the designer text.
        btnVorig.Caption = Dto.Resources.ResourceStrings.Previous
        btnVolgend.Caption = Dto.Resources.ResourceStrings.Next
        btnVerversen.Caption = Dto.Resources.ResourceStrings.RefreshOrFill
        btnAllesDichtklappen.Caption = Dto.Resources.ResourceStrings.CollapseAll
        btnAllesOpenklappen.Caption = Dto.Resources.ResourceStrings.ExpandAll

        GridView1.OptionsPrint.PrintDetails = True

        ' The saved day count replaces the default 31 and is copied into BarEditItem3 so the
        ' editor shows the same number. The three toggle buttons are restored the same way.
        _numberOfItems = My.Settings.PrijzenOverzichtDagen
        BarEditItem3.EditValue = _numberOfItems
        btnIsExtraSmall.Checked = My.Settings.PrijzenOverzichtSmal
        btnAccommodatieTonen.Checked = My.Settings.PrijzenOverzichtAccommodatiesTonen
        btnShowRateplans.Checked = My.Settings.PrijzenOverzichtRateplansTonen

        btnVorig.ImageOptions.SvgImage = My.Resources.svgImages.nav_left
        btnVolgend.ImageOptions.SvgImage = My.Resources.svgImages.nav_right
        btnVerversen.ImageOptions.SvgImage = My.Resources.svgImages.refresh
        btnPrijzenAanpassen.ImageOptions.SvgImage = My.Resources.svgImages.edit
        btnChannelCorrecties.ImageOptions.SvgImage = My.Resources.svgImages.minus

        ' Clipboard copying of grid cells is turned off.
        GridView1.OptionsClipboard.AllowCopy = DevExpress.Utils.DefaultBoolean.False

        ' The default value must match one of the combo items added below. The list ends with an
        ' empty string, which gives the user a blank choice.
        BarEditItem2.EditValue = Dto.Resources.ResourceStrings.StandardUse
        RepositoryItemComboBox1.Items.AddRange(New Object() {Dto.Resources.ResourceStrings.SingleUs,
                                                             Dto.Resources.ResourceStrings.StandardUse,
                                                             Dto.Resources.ResourceStrings.TripleUse,
                                                             Dto.Resources.ResourceStrings.QuadUse,
                                                             Dto.Resources.ResourceStrings.ExtraCustomer,
                                                             Dto.Resources.ResourceStrings.Baby,
                                                             Dto.Resources.ResourceStrings.Child,
                                                             Dto.Resources.ResourceStrings.Senior, ""})
    End Sub

    Public Sub OpenNewDatabase()
        ' Both buttons check the same permission key. The check runs again on every call, so each
        ' newly opened database uses the current user's rights.
        btnChannelCorrecties.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Prices_NewEdit")
        btnPrijzenAanpassen.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Prices_NewEdit")

        ' The event is raised only after the buttons are updated, so subscribers see the new
        ' enabled state.
        RaiseEvent OpenDatabase(Me, EventArgs.Empty)
    End Sub

#End Region

End Class
