' Builds a DevExpress report of reservations whose prompt parameters, header text and data all
' depend on the ReserveringLijstType it was created for. The full constructor stores that list
' type and the two services, then Initialize creates the designer components, overwrites column
' captions from two resource sets and calls SetParameters, which rebuilds the parameter collection
' with defaults for that list type. Before the parameter prompt appears,
' ParametersRequestBeforeShow swaps the boolean parameters to caption-less check boxes. When
' DevExpress asks for data, DataSourceDemanded reads the chosen values, toggles the two
' sub-reports, fetches rows through IReportController and passes them through the placeholder
' helper to become the report's DataSource.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma.My.Resources
Imports Garrofen.Shared
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.Parameters

''' <summary>
''' Implementing ISetReportParameters exposes SetParameters through that interface, so a holder of
''' the interface can rebuild the prompt parameters after construction.
''' </summary>
Public Class ReserveringenLijstOpenstaand
    Inherits GarrofenReport
    Implements ISetReportParameters

    ''' <summary>
    ''' Drives both the parameter set built in SetParameters and the controller query chosen in
    ''' DataSourceDemanded; being Protected, a derived class can assign it and then call the
    ''' Protected Initialize.
    ''' </summary>
    Protected _lijst As ReserveringLijstType
    ''' <summary>
    ''' Used only in DataSourceDemanded to fetch the rows for the selected list type.
    ''' </summary>
    Private _reportController As IReportController
    ''' <summary>
    ''' Used only in DataSourceDemanded, where it receives a new ReserveringlijstPlaceholder plus
    ''' the controller result and returns the object assigned to DataSource.
    ''' </summary>
    Private _reserveringlijstPlaceholderHelper As IReserveringlijstPlaceholderHelper

    ''' <summary>
    ''' Resolves both services from AppDependencyResolver but does not call Initialize, so no
    ''' designer components, captions or parameters are set up here and _lijst keeps its default
    ''' value.
    ''' </summary>
    Public Sub New()
        _reportController = AppDependencyResolver.Current.GetService(Of IReportController)()
        _reserveringlijstPlaceholderHelper = AppDependencyResolver.Current.GetService(Of IReserveringlijstPlaceholderHelper)()
    End Sub

    ''' <summary>
    ''' Assigns every field before calling Initialize, because Initialize ends in SetParameters,
    ''' which switches on _lijst.
    ''' </summary>
    Public Sub New(lijst As ReserveringLijstType, reportController As IReportController, reserveringlijstPlaceholderHelper As IReserveringlijstPlaceholderHelper)
        _reserveringlijstPlaceholderHelper = reserveringlijstPlaceholderHelper
        _reportController = reportController
        _lijst = lijst
        ' Calling Initialize before _lijst is assigned would build the parameters for the default
        ' enum value instead of the requested list.
        Initialize()
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first, since it creates the XrLabel and lblHeader components
    ''' that the following lines and SetParameters write to.
    ''' </summary>
    Protected Sub Initialize()
        InitializeComponent()

        ' Column captions from ControllerStrings replace whatever text the designer placed on
        ' these labels.
        XrLabel18.Text = ControllerStrings.Openstaand
        XrLabel14.Text = ControllerStrings.Aankomst
        XrLabel15.Text = ControllerStrings.Vertrek
        XrLabel11.Text = ControllerStrings.AccommodatieS
        XrLabel1.Text = ControllerStrings.Email
        XrLabel12.Text = ControllerStrings.Contactpersoon
        XrLabel5.Text = ControllerStrings.Telefoon

        ' The remaining captions come from ResourceStrings, the other imported resource set.
        XrLabel27.Text = ResourceStrings.TotalOpen
        XrLabel9.Text = ResourceStrings.Description
        XrLabel13.Text = ResourceStrings.Amount
        XrLabel17.Text = ResourceStrings.Nights
        XrLabel21.Text = ResourceStrings.Naam
        XrLabel22.Text = ResourceStrings.BirthYear
        XrLabel23.Text = ResourceStrings.Age

        ' Runs last so the header label already exists when SetParameters sets its text.
        SetParameters()
    End Sub

    ''' <summary>
    ''' Rebuilds the prompt parameters and header text for _lijst. Parameter names and order matter:
    ''' DataSourceDemanded looks up "Details" and "Reizigers" by name and reads indexes 0 to 3 by
    ''' position, and ParametersRequestBeforeShow relies on Details being last and Reizigers second
    ''' to last, which every case that adds parameters keeps.
    ''' </summary>
    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        ' Clearing first means a repeated call replaces the collection rather than appending a
        ' second copy of each name.
        Parameters.Clear()

        ' An enum value with no matching case leaves the collection empty and lblHeader at its
        ' designer text.
        Select Case _lijst
            Case ReserveringLijstType.AankomstlijstKlanten
                ' Arrival list defaults cover today through seven days later, both truncated to
                ' midnight by .Date; status inclusion starts off, travellers and cost lines start
                ' on.
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.Vanaf, .Name = "DatumVanaf", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.Date})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.TotEnMet, .Name = "DatumTotEnMet", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.AddDays(7).Date})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.MetStatusReservering, .Name = "Inclusiefstatusreservering", .Type = GetType(Boolean), .Visible = True, .Value = False})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonReizigers, .Name = "Reizigers", .Type = GetType(Boolean), .Visible = True, .Value = True})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonKostenregels, .Name = "Details", .Type = GetType(Boolean), .Visible = True, .Value = True})

                lblHeader.Text = ControllerStrings.AankomstlijstKlanten
            Case ReserveringLijstType.VertreklijstKlanten
                ' Same five parameters and defaults as the arrival list; only the header differs.
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.Vanaf, .Name = "DatumVanaf", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.Date})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.TotEnMet, .Name = "DatumTotEnMet", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.AddDays(7).Date})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.MetStatusReservering, .Name = "Inclusiefstatusreservering", .Type = GetType(Boolean), .Visible = True, .Value = False})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonReizigers, .Name = "Reizigers", .Type = GetType(Boolean), .Visible = True, .Value = True})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonKostenregels, .Name = "Details", .Type = GetType(Boolean), .Visible = True, .Value = True})

                lblHeader.Text = ControllerStrings.VertreklijstKlanten
            Case ReserveringLijstType.Aanwezigheidslijst
                ' Attendance takes one date, "Datum", instead of a range, adds an Ingechecked
                ' flag, and defaults Details to False unlike the arrival and departure lists.
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AanwezigOp, .Name = "Datum", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.Date})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.MetStatusReservering, .Name = "Inclusiefstatusreservering", .Type = GetType(Boolean), .Visible = True, .Value = False})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = "Ingechecked", .Name = "Ingechecked", .Type = GetType(Boolean), .Visible = True, .Value = False})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonReizigers, .Name = "Reizigers", .Type = GetType(Boolean), .Visible = True, .Value = True})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonKostenregels, .Name = "Details", .Type = GetType(Boolean), .Visible = True, .Value = False})
                lblHeader.Text = ControllerStrings.Aanwezigheidslijst

            Case ReserveringLijstType.AlleReserveringen
                ' Range runs from today to one month later; AddMonths clamps to the last valid
                ' day, so from the 31st of a month followed by a 30-day month it lands on the
                ' 30th.
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AankomstVanaf, .Name = "DatumVanaf", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.Date})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AankomstTotEnMet, .Name = "DatumTotEnMet", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.AddMonths(1).Date})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonReizigers, .Name = "Reizigers", .Type = GetType(Boolean), .Visible = True, .Value = False})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonKostenregels, .Name = "Details", .Type = GetType(Boolean), .Visible = True, .Value = False})

                lblHeader.Text = ControllerStrings.AlleReserveringen
            Case ReserveringLijstType.ReserveringenOpenstaand
                ' From here on, the first four parameters are NrVanaf, NrTotEnMet, DatumVanaf and
                ' DatumTotEnMet in that order, matching the positional Parameters(0) to
                ' Parameters(3) passed to the controller in DataSourceDemanded; the default number
                ' range spans 1 through 99999999.
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.NrVanaf, .Name = "NrVanaf", .Type = GetType(Integer), .Visible = True, .Value = 1})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.NrTotEnMet, .Name = "NrTotEnMet", .Type = GetType(Integer), .Visible = True, .Value = 99999999})
                ' Default arrival range covers three calendar years: with today in year Y it runs
                ' from 1 January of Y-1 to 31 December of Y+1.
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AankomstVanaf, .Name = "DatumVanaf", .Type = GetType(DateTime), .Visible = True, .Value = New DateTime(DateTime.Now.Date.AddYears(-1).Year, 1, 1)})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AankomstTotEnMet, .Name = "DatumTotEnMet", .Type = GetType(DateTime), .Visible = True, .Value = New DateTime(DateTime.Now.Date.AddYears(1).Year, 12, 31)})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonReizigers, .Name = "Reizigers", .Type = GetType(Boolean), .Visible = True, .Value = False})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonKostenregels, .Name = "Details", .Type = GetType(Boolean), .Visible = True, .Value = False})
                lblHeader.Text = ControllerStrings.OpenstaandeReserveringen
            Case ReserveringLijstType.OpenstaandMetBetaling
                ' Same parameters and defaults as ReserveringenOpenstaand; only the header text
                ' differs.
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.NrVanaf, .Name = "NrVanaf", .Type = GetType(Integer), .Visible = True, .Value = 1})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.NrTotEnMet, .Name = "NrTotEnMet", .Type = GetType(Integer), .Visible = True, .Value = 99999999})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AankomstVanaf, .Name = "DatumVanaf", .Type = GetType(DateTime), .Visible = True, .Value = New DateTime(DateTime.Now.Date.AddYears(-1).Year, 1, 1)})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AankomstTotEnMet, .Name = "DatumTotEnMet", .Type = GetType(DateTime), .Visible = True, .Value = New DateTime(DateTime.Now.Date.AddYears(1).Year, 12, 31)})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonReizigers, .Name = "Reizigers", .Type = GetType(Boolean), .Visible = True, .Value = False})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonKostenregels, .Name = "Details", .Type = GetType(Boolean), .Visible = True, .Value = False})
                lblHeader.Text = ControllerStrings.OpenstaandMetAanbetaling
            Case ReserveringLijstType.ReserveringenZonderBetaling
                ' Identical parameter set to the two cases above, with its own header.
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.NrVanaf, .Name = "NrVanaf", .Type = GetType(Integer), .Visible = True, .Value = 1})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.NrTotEnMet, .Name = "NrTotEnMet", .Type = GetType(Integer), .Visible = True, .Value = 99999999})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AankomstVanaf, .Name = "DatumVanaf", .Type = GetType(DateTime), .Visible = True, .Value = New DateTime(DateTime.Now.Date.AddYears(-1).Year, 1, 1)})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AankomstTotEnMet, .Name = "DatumTotEnMet", .Type = GetType(DateTime), .Visible = True, .Value = New DateTime(DateTime.Now.Date.AddYears(1).Year, 12, 31)})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonReizigers, .Name = "Reizigers", .Type = GetType(Boolean), .Visible = True, .Value = False})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonKostenregels, .Name = "Details", .Type = GetType(Boolean), .Visible = True, .Value = False})
                lblHeader.Text = ControllerStrings.OpenstaandZonderAanbetaling
            Case ReserveringLijstType.ReserveringenVervallenAanbetaling
                ' Keeps the same number range but narrows the default arrival range to today
                ' through one month later.
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.NrVanaf, .Name = "NrVanaf", .Type = GetType(Integer), .Visible = True, .Value = 1})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.NrTotEnMet, .Name = "NrTotEnMet", .Type = GetType(Integer), .Visible = True, .Value = 99999999})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AankomstVanaf, .Name = "DatumVanaf", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.Date})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AankomstTotEnMet, .Name = "DatumTotEnMet", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.Date.AddMonths(1)})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonReizigers, .Name = "Reizigers", .Type = GetType(Boolean), .Visible = True, .Value = False})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonKostenregels, .Name = "Details", .Type = GetType(Boolean), .Visible = True, .Value = False})
                lblHeader.Text = ResourceStrings.OverdueDeposits
            Case ReserveringLijstType.ReserveringenVervallenRestbetaling
                ' Same defaults as the overdue deposit case; the header comes from ResourceStrings
                ' rather than ControllerStrings.
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.NrVanaf, .Name = "NrVanaf", .Type = GetType(Integer), .Visible = True, .Value = 1})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.NrTotEnMet, .Name = "NrTotEnMet", .Type = GetType(Integer), .Visible = True, .Value = 99999999})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AankomstVanaf, .Name = "DatumVanaf", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.Date})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AankomstTotEnMet, .Name = "DatumTotEnMet", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.Date.AddMonths(1)})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonReizigers, .Name = "Reizigers", .Type = GetType(Boolean), .Visible = True, .Value = False})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonKostenregels, .Name = "Details", .Type = GetType(Boolean), .Visible = True, .Value = False})
                lblHeader.Text = ResourceStrings.OverdueRestDeposits

            Case ReserveringLijstType.NietGefactureerd
                ' Same parameter set and three-year default arrival range as
                ' ReserveringenOpenstaand.
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.NrVanaf, .Name = "NrVanaf", .Type = GetType(Integer), .Visible = True, .Value = 1})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.NrTotEnMet, .Name = "NrTotEnMet", .Type = GetType(Integer), .Visible = True, .Value = 99999999})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AankomstVanaf, .Name = "DatumVanaf", .Type = GetType(DateTime), .Visible = True, .Value = New DateTime(DateTime.Now.Date.AddYears(-1).Year, 1, 1)})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.AankomstTotEnMet, .Name = "DatumTotEnMet", .Type = GetType(DateTime), .Visible = True, .Value = New DateTime(DateTime.Now.Date.AddYears(1).Year, 12, 31)})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonReizigers, .Name = "Reizigers", .Type = GetType(Boolean), .Visible = True, .Value = False})
                Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {.Description = ControllerStrings.ToonKostenregels, .Name = "Details", .Type = GetType(Boolean), .Visible = True, .Value = False})
                lblHeader.Text = ControllerStrings.NietGefactureerdeReserveringen
            ' Matches but adds nothing, so after Clear the collection stays empty and lblHeader
            ' keeps its designer text.
            Case ReserveringLijstType.ReserveringenVervallen
        End Select
    End Sub

    ''' <summary>
    ''' Replaces the default editors of the boolean parameters with CheckEdit controls whose Text is
    ''' empty, so only the prompt's own description labels each box.
    ''' </summary>
    Private Sub ReserveringenLijst_ParametersRequestBeforeShow(sender As Object, e As DevExpress.XtraReports.Parameters.ParametersRequestEventArgs) Handles Me.ParametersRequestBeforeShow
        ' Picks editors by position: the last entry is Details and the one before it is Reizigers
        ' for every list type that adds parameters.
        Dim param = e.ParametersInformation(e.ParametersInformation.Count() - 1)
        param.Editor = New DevExpress.XtraEditors.CheckEdit() With {.Text = ""}
        Dim paramReizigers = e.ParametersInformation(e.ParametersInformation.Count() - 2)
        paramReizigers.Editor = New DevExpress.XtraEditors.CheckEdit() With {.Text = ""}

        ' The other boolean flags sit at different positions per list type (Ingechecked exists
        ' only for the attendance list), so they are matched by name; the loop reuses the already
        ' declared param variable.
        For Each param In e.ParametersInformation
            If param.Parameter.Name = "Inclusiefstatusreservering" Then
                param.Editor = New CheckEdit() With {.Text = ""}
            End If
            If param.Parameter.Name = "Ingechecked" Then
                param.Editor = New CheckEdit() With {.Text = ""}
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs when the report needs data, after the user has confirmed parameter values.
    ''' </summary>
    Private Sub ReserveringenLijstOpenstaand_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        ' Read without a Nothing check; every case in SetParameters that adds parameters includes
        ' Details.
        Dim details As Boolean = Parameters("Details").Value
        ' Defaults to True so the travellers sub-report stays visible when no Reizigers parameter
        ' is found.
        Dim reizigers As Boolean = True
        Dim reizigersParam = Parameters("Reizigers")
        If reizigersParam IsNot Nothing Then
            reizigers = Parameters("Reizigers").Value
        End If
        ' These visibilities can still be overridden below when the loaded result is empty.
        Me.DetailReport.Visible = details
        Me.DetailReportReizigers.Visible = reizigers

        ' Each data case passes Parameters(0) to Parameters(3) positionally, i.e. number from,
        ' number to, arrival from and arrival to; reordering those parameters in SetParameters
        ' would shift these arguments.
        Select Case _lijst
            Case ReserveringLijstType.ReserveringenOpenstaand
                ' For example, with the open-list defaults the controller receives 1, 99999999, 1
                ' January of last year and 31 December of next year, and the placeholder helper's
                ' return value becomes the DataSource.
                DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder, _reportController.GetReserveringenOpenstaandReport(Parameters(0).Value, Parameters(1).Value, Parameters(2).Value, Parameters(3).Value))
            Case ReserveringLijstType.OpenstaandMetBetaling
                DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder, _reportController.GetReserveringenMetAanbetalingReport(Parameters(0).Value, Parameters(1).Value, Parameters(2).Value, Parameters(3).Value))
            Case ReserveringLijstType.ReserveringenZonderBetaling
                DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder, _reportController.GetReserveringenZonderBetalingReport(Parameters(0).Value, Parameters(1).Value, Parameters(2).Value, Parameters(3).Value))
            Case ReserveringLijstType.NietGefactureerd
                DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder, _reportController.GetReserveringenNietGefactuureerdReport(Parameters(0).Value, Parameters(1).Value, Parameters(2).Value, Parameters(3).Value))
            Case ReserveringLijstType.ReserveringenVervallenAanbetaling
                DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder, _reportController.GetReserveringenMetVervallenAanbetalingReport(Parameters(0).Value, Parameters(1).Value, Parameters(2).Value, Parameters(3).Value))
            Case ReserveringLijstType.ReserveringenVervallenRestbetaling
                DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder, _reportController.GetReserveringenMetVervallenRestbetalingReport(Parameters(0).Value, Parameters(1).Value, Parameters(2).Value, Parameters(3).Value))
            ' These four list types match but assign nothing here, so DataSource keeps whatever
            ' value it already had.
            Case ReserveringLijstType.AankomstlijstKlanten
            Case ReserveringLijstType.VertreklijstKlanten
            Case ReserveringLijstType.Aanwezigheidslijst
            Case ReserveringLijstType.AlleReserveringen
        End Select

        ' An empty placeholder hides both sub-reports regardless of the user's choices; for
        ' example Details set to True with zero rows still leaves DetailReport hidden.
        If CType(DataSource, Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder).Count = 0 Then
            Me.DetailReport.Visible = False
            Me.DetailReportReizigers.Visible = False
        End If
    End Sub
End Class
