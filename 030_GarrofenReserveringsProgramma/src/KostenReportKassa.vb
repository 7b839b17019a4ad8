' Builds a DevExpress report of invoiced costs in one of three variants chosen by `_reportType`:
' per cost group, per single extra cost, or booked through the cash register. `SetParameters`
' declares the report parameters for the chosen variant. `ParametersRequestBeforeShow` then fills
' the ExtraKosten parameter's pick list from `_extraKostenController`. `DataSourceDemanded` reads
' the parameters back by position, sets the header and loads the rows through `_reportController`
' and the placeholder helper. All three steps must agree on the same parameter order.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.Shared

Public Class KostenReportKassa
    Implements ISetReportParameters

    ''' <summary>
    ''' Wraps the controller result into the placeholder object that becomes the report's
    ''' DataSource.
    ''' </summary>
    Private ReadOnly _reserveringlijstPlaceholderHelper As IReserveringlijstPlaceholderHelper
    Private ReadOnly _reportController As IReportController
    Private ReadOnly _extraKostenController As IExtraKostenController
    ''' <summary>
    ''' Picks the parameter layout, the lookup style and the controller call. Any value other than
    ''' PerGroup or PerCost is treated as the cash-register variant.
    ''' </summary>
    Protected _reportType As KostenReportType

    ''' <summary>
    ''' Resolves all three services from the application-wide resolver. It leaves `_reportType` at
    ''' its default enum value and does not run `Initialize`.
    ''' </summary>
    Public Sub New()
        _reportController = AppDependencyResolver.Current.GetService(Of IReportController)()
        _reserveringlijstPlaceholderHelper = AppDependencyResolver.Current.GetService(Of IReserveringlijstPlaceholderHelper)()
        _extraKostenController = AppDependencyResolver.Current.GetService(Of IExtraKostenController)()
    End Sub

    ''' <summary>
    ''' Takes the services and variant explicitly. The variant is stored before `Initialize`,
    ''' because `SetParameters` branches on it.
    ''' </summary>
    Public Sub New(reportController As IReportController, reserveringlijstPlaceholderHelper As IReserveringlijstPlaceholderHelper, extraKostenController As IExtraKostenController, reportType As KostenReportType)
        _reportController = reportController
        _reserveringlijstPlaceholderHelper = reserveringlijstPlaceholderHelper
        _extraKostenController = extraKostenController
        _reportType = reportType
        Initialize()
    End Sub

    Protected Sub Initialize()
        InitializeComponent()

        ' The bracketed part is a DevExpress expression. It prints the DatumVanaf parameter as
        ' day-month-year. The PerGroup and PerCost variants overwrite this text when data is
        ' demanded.
        Me.lblHeader.Text = "Geboekte kosten door de kassa op [Parameters.DatumVanaf!dd-MM-yyyy]"
        XrTableCell6.Text = ResourceStrings.Costs
        XrTableCell5.Text = ResourceStrings.Description
        XrTableCell1.Text = ResourceStrings.Factuurnummer
        XrTableCell3.Text = ResourceStrings.PrijsLabel
        XrLabel16.Text = ResourceStrings.Total

        Me.SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        ' Clearing first means a repeated call rebuilds the set instead of appending duplicates.
        ' `DataSourceDemanded` relies on these exact positions.
        Parameters.Clear()

        ' PerGroup order is 0 = DatumVanaf, 1 = DatumTotEnMet, 2 = ExtraKosten holding a group
        ' name as a string.
        If _reportType = KostenReportType.PerGroup Then
            Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                .Description = My.Resources.ControllerStrings.Vanaf,
                .Name = "DatumVanaf",
                .Type = GetType(Date),
                .Value = New DateTime(Date.Now.Date.Year, Date.Now.Date.Month, 1),
                .Visible = True})
            ' The default range is the whole current month. In a 30-day month it runs from the 1st
            ' (previous parameter) to the 30th, because `DaysInMonth` supplies the last day.
            Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                .Description = My.Resources.ControllerStrings.TotEnMet,
                .Name = "DatumTotEnMet",
                .Type = GetType(Date),
                .Value = New DateTime(Date.Now.Date.Year, Date.Now.Date.Month, Date.DaysInMonth(Date.Now.Date.Year, Date.Now.Date.Month)),
                .Visible = True})
            Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                           .Description = My.Resources.ControllerStrings.ExtraKosten,
                           .Name = "ExtraKosten",
                           .Type = GetType(String),
                           .Visible = True})
        ElseIf _reportType = KostenReportType.PerCost Then
            Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                .Description = My.Resources.ControllerStrings.Vanaf,
                .Name = "DatumVanaf",
                .Type = GetType(Date),
                .Value = New DateTime(Date.Now.Date.Year, Date.Now.Date.Month, 1),
                .Visible = True})
            Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                .Description = My.Resources.ControllerStrings.TotEnMet,
                .Name = "DatumTotEnMet",
                .Type = GetType(Date),
                .Value = New DateTime(Date.Now.Date.Year, Date.Now.Date.Month, Date.DaysInMonth(Date.Now.Date.Year, Date.Now.Date.Month)),
                .Visible = True})
            Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                           .Description = My.Resources.ControllerStrings.ExtraKosten,
                           .Name = "ExtraKosten",
                           .Type = GetType(Integer?),
                           .Visible = True})
        Else
            Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                .Description = My.Resources.ControllerStrings.Vanaf,
                .Name = "DatumVanaf",
                .Type = GetType(Date),
                .Value = Date.Now.Date,
                .Visible = True})
            Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                           .Description = "Uit te sluiten",
                           .Name = "ExtraKosten",
                           .Type = GetType(String),
                           .Visible = True})
        End If

    End Sub

    ''' <summary>
    ''' Runs before the parameter panel is shown. It turns the ExtraKosten parameter into a
    ''' drop-down; the date parameters keep their plain editors.
    ''' </summary>
    Private Sub KostenReport_ParametersRequestBeforeShow(sender As Object, e As DevExpress.XtraReports.Parameters.ParametersRequestEventArgs) Handles Me.ParametersRequestBeforeShow
        Dim parameterInfos As DevExpress.XtraReports.Parameters.ParameterInfo() = e.ParametersInformation
        For parameterIndex As Integer = 0 To parameterInfos.Length - 1
            Dim parameterInfo As DevExpress.XtraReports.Parameters.ParameterInfo = parameterInfos(parameterIndex)
            If parameterInfo.Parameter.Name = "ExtraKosten" Then
                Dim extraKostenLijst As List(Of ExtraKosten) = _extraKostenController.ReadAllBaseInfo()
                ' Group-based variants list each distinct Group value once, showing the name and
                ' storing it as the value. The value starts as Nothing so no group is preselected.
                If _reportType = KostenReportType.PerGroup OrElse _reportType = KostenReportType.CashRegister Then
                    Dim listLookUpSettings As New DevExpress.XtraReports.Parameters.StaticListLookUpSettings
                    Dim groups As List(Of String) = extraKostenLijst.Select(Function(k) k.Group).Distinct().ToList()
                    For Each group As String In groups
                        listLookUpSettings.LookUpValues.Add(New DevExpress.XtraReports.Parameters.LookUpValue(group, group))
                    Next
                    parameterInfo.Parameter.LookUpSettings = listLookUpSettings
                    parameterInfo.Parameter.Value = Nothing
                ElseIf _reportType = KostenReportType.PerCost Then
                    Dim listLookUpSettings As New DevExpress.XtraReports.Parameters.DynamicListLookUpSettings()
                    ' Adds an entry with ID 0 at the top to stand for all extra costs. The list
                    ' therefore always has at least one item, so `FirstOrDefault` below returns
                    ' that entry and the default value is 0.
                    extraKostenLijst.Insert(0, New ExtraKosten() With {.ID = 0, .Code = ResourceStrings.AllExtraCosts})
                    listLookUpSettings.DataSource = extraKostenLijst
                    listLookUpSettings.ValueMember = "ID"
                    listLookUpSettings.DisplayMember = "Code"
                    parameterInfo.Parameter.LookUpSettings = listLookUpSettings
                    parameterInfo.Parameter.Value = extraKostenLijst.FirstOrDefault().ID
                End If
            End If
        Next
    End Sub

    Private Sub KostenReport_DataSourceDemanded(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DataSourceDemanded
        'LOAD LISTS
        Me.DataSource = New ReserveringlijstPlaceholder(New List(Of Reservering))

        If Me._reportType = KostenReportType.PerGroup Then
            ' A blank or whitespace-only group means all costs. The value is reset to Nothing, so
            ' the controller receives Nothing rather than an empty string.
            If String.IsNullOrWhiteSpace(CStr(Me.Parameters(2).Value)) Then
                lblHeader.Text = String.Format(My.Resources.ControllerStrings.GefactureerdeRegelsVanX0, Garrofen.Dto.Resources.ResourceStrings.allCosts)
                Me.Parameters(2).Value = Nothing
            Else
                lblHeader.Text = String.Format(My.Resources.ControllerStrings.GefactureerdeRegelsVanX0, CStr(Me.Parameters(2).Value))
            End If
            Me.DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder(), _reportController.GetReserveringenFacturenGefactureerdeKostenReport(CDate(Me.Parameters(0).Value), CDate(Me.Parameters(1).Value), CStr(Me.Parameters(2).Value)))
        ElseIf Me._reportType = KostenReportType.PerCost Then
            ' `Or` evaluates both sides. When the value is Nothing, `CInt` yields 0, so the
            ' comparison does not throw. The ID 0 entry from the lookup ends up here and is passed
            ' on as Nothing.
            If (Me.Parameters(2).Value Is Nothing) Or (CInt(Me.Parameters(2).Value) = 0) Then
                lblHeader.Text = String.Format(My.Resources.ControllerStrings.GefactureerdeRegelsVanX0, ResourceStrings.allCosts)
                Me.Parameters(2).Value = Nothing
            Else
                ' Finds the chosen entry in the list built for the lookup, to show its Code in the
                ' header. If no entry matches, the header keeps its previous text.
                Dim extraKost As ExtraKosten = DirectCast(DirectCast(Me.Parameters(2).LookUpSettings, DevExpress.XtraReports.Parameters.DynamicListLookUpSettings).DataSource, List(Of ExtraKosten)).FirstOrDefault(Function(k) k.ID = CInt(Me.Parameters(2).Value))
                If extraKost IsNot Nothing Then
                    lblHeader.Text = String.Format(My.Resources.ControllerStrings.GefactureerdeRegelsVanX0, extraKost.Code)
                End If
            End If
            ' `DirectCast` to `Integer?` passes Nothing through unchanged, so the all-costs case
            ' reaches the controller as a null filter.
            Me.DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder(), _reportController.GetReserveringenFacturenGefactureerdeKostenReport(CDate(Me.Parameters(0).Value), CDate(Me.Parameters(1).Value), DirectCast(Me.Parameters(2).Value, Integer?)))
        Else
            ' Here index 1 is the ExtraKosten string, not an end date. The header stays at the
            ' DatumVanaf text set during initialization.
            Me.DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder(), _reportController.GetReserveringenFacturenGefactureerdeKostenReportFromCashRegister(CDate(Me.Parameters(0).Value), CStr(Me.Parameters(1).Value)))
        End If
    End Sub
End Class
