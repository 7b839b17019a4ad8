' Builds the printable tourist tax declaration report. It replaces the designer's parameters with
' a fixed list of ten: year, maximum days, date kind, a without-owners flag, correction codes and
' the declarant's name and address fields. It also labels the table headers from localized
' resources. Before the parameter panel opens, it gives the date kind a dropdown and the integer
' fields a four-digit mask. When data is demanded, it copies the parameter values into the header
' labels and loads the rows from the report controller. That last step reads parameters by
' position, so their order in SetParameters must not change.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Shared
Imports Garrofen.Dto.Resources
Imports DevExpress.XtraReports.Parameters
Imports Garrofen.Business.Interfaces.Requests

Public Class ToeristenBelastingReportV2
    Inherits GarrofenReport
    Implements ISetReportParameters

    ''' <summary>
    ''' Report data provider, used only when the data source is demanded.
    ''' </summary>
    Private ReadOnly _reportController As IReportController

    Public Sub New()
        ' Resolves the controller from the application-wide resolver; the other constructor takes
        ' it directly, and both then run the same Initialize.
        _reportController = AppDependencyResolver.Current.GetService(Of IReportController)()
        Initialize()
    End Sub

    Public Sub New(reportController As IReportController)
        _reportController = reportController
        Initialize()
    End Sub

    Private Sub Initialize()
        InitializeComponent()
        ' Runs after InitializeComponent so that the Clear in SetParameters replaces any
        ' parameters the designer code added.
        SetParameters()
        XrTableCell1.Text = My.Resources.ControllerStrings.NaamEnVoorletterS
        XrTableCell3.Text = My.Resources.ControllerStrings.StraatHuisnr
        XrTableCell5.Text = My.Resources.ControllerStrings.PostcodePlaats
        XrTableCell7.Text = My.Resources.ControllerStrings.Land
        XrTableCell9.Text = My.Resources.ControllerStrings.EMailadres
        XrTableCell12.Text = ResourceStrings.TotalNightsPerMonthPerObject
        XrTableCell15.Text = ResourceStrings.January
        XrTableCell17.Text = ResourceStrings.February
        XrTableCell19.Text = ResourceStrings.March
        XrTableCell21.Text = ResourceStrings.April
        XrTableCell28.Text = ResourceStrings.May
        XrTableCell31.Text = ResourceStrings.June
        XrTableCell34.Text = ResourceStrings.July
        XrTableCell37.Text = ResourceStrings.August
        XrTableCell40.Text = ResourceStrings.September
        XrTableCell43.Text = ResourceStrings.October
        XrTableCell46.Text = ResourceStrings.November
        XrTableCell49.Text = ResourceStrings.December
        XrTableCell52.Text = ResourceStrings.Total

    End Sub
    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        ' Clearing first keeps repeated calls from adding duplicates. The position of each Add is
        ' significant because DataSourceDemanded reads Parameters(0) to Parameters(9) by index.
        Parameters.Clear()
        ' Defaults to the previous calendar year, since DateTime.Now.Year minus one is computed
        ' when the parameters are built.
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.Jaar, .Name = "Jaar", .Type = GetType(Int32), .Visible = True, .Value = DateTime.Now.Year - 1})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.MaxDagenBelasting, .Name = "MaxDagen", .Type = GetType(Int32), .Visible = True, .Value = 365})
        ' Holds a TouristTaxDateKind value; DataSourceDemanded converts it through CInt back to
        ' the enum before passing it on.
        Parameters.Add(New Parameter() With {.Description = "Datum type", .Name = "datumsoort", .Type = GetType(TouristTaxDateKind), .Visible = True, .Value = TouristTaxDateKind.VertrekPlusCorrecties})
        Parameters.Add(New Parameter() With {.Description = "Zonder eigenaren", .Name = "zondereigenaren", .Type = GetType(Boolean), .Visible = True, .Value = False})
        ' Has no default value, so it reaches the controller as whatever CStr makes of an unset
        ' value.
        Parameters.Add(New Parameter() With {.Description = ResourceStrings.CorrectionCodes, .Name = "Correctiecodes", .Type = GetType(String), .Visible = True})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.NaamEnVoorletterS, .Name = "Naam", .Type = GetType(String), .Visible = True})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.StraatHuisnr, .Name = "Adres", .Type = GetType(String), .Visible = True})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.PostcodePlaats, .Name = "pcPlaats", .Type = GetType(String), .Visible = True})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.Land, .Name = "Land", .Type = GetType(String), .Visible = True})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.EMailadres, .Name = "Email", .Type = GetType(String), .Visible = True})
    End Sub
    ''' <summary>
    ''' Runs before the parameter panel is shown, so the lookup list and editor masks apply to the
    ''' editors the user sees.
    ''' </summary>
    Private Sub KostenReport_ParametersRequestBeforeShow(sender As Object, e As ParametersRequestEventArgs) Handles Me.ParametersRequestBeforeShow
        Dim paramInfos As ParameterInfo() = e.ParametersInformation
        For i As Integer = 0 To paramInfos.Length - 1
            Dim paramInfo As ParameterInfo = paramInfos(i)

            If paramInfo.Parameter.Name = "datumsoort" Then
                ' Builds a new lookup list on each request, with one entry per enum member,
                ' displaying the member name and storing the enum value.
                Dim data As StaticListLookUpSettings = New StaticListLookUpSettings()
                For Each val As Object In System.Enum.GetValues(GetType(TouristTaxDateKind))
                    Dim dateKind = CType(val, TouristTaxDateKind)
                    data.LookUpValues.Add(New LookUpValue(dateKind, dateKind.ToString()))
                Next
                paramInfo.Parameter.LookUpSettings = data
            End If


        Next
        ' Affects every Int32 parameter, which here means Jaar and MaxDagen.
        For Each par In e.ParametersInformation
            If par.Parameter.Type Is GetType(Integer) Then
                Dim spin = TryCast(par.Editor, DevExpress.XtraEditors.SpinEdit)
                ' TryCast yields Nothing when the editor is not a SpinEdit, and such editors are
                ' left unchanged.
                If Not spin Is Nothing Then
                    spin.Properties.EditMask = "0000"
                    spin.Properties.UseMaskAsDisplayFormat = True
                End If
            End If
        Next

    End Sub

    Private Sub ToeristenBelastingReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        ' The year parameter fills the placeholder in the localized header text.
        lblHeader.Text = String.Format(My.Resources.ControllerStrings.AangifteToeristenbelastingX0, Parameters(0).Value)
        Naam.Text = CStr(Parameters(5).Value)
        Adres.Text = CStr(Parameters(6).Value)
        Postcode.Text = CStr(Parameters(7).Value)
        Land.Text = CStr(Parameters(8).Value)
        Email.Text = CStr(Parameters(9).Value)
        ' Arguments map to the parameters in this order: year (0), maximum days (1), correction
        ' codes (4), without owners (3) and date kind (2). They are not passed in declaration
        ' order.
        DataSource = _reportController.GetToeristenBelastingAangifteReport(CInt(Parameters(0).Value), CInt(Parameters(1).Value), CStr(Parameters(4).Value), CBool(Parameters(3).Value), CType(CInt(Parameters(2).Value), TouristTaxDateKind))
    End Sub

End Class
