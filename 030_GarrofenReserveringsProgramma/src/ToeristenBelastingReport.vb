' Builds a DevExpress report for a yearly tourist tax declaration. On construction it creates the
' designer layout, registers ten prompt parameters and fills the fixed caption cells with resource
' strings. Just before the parameter prompt appears, it turns the date-kind parameter into a
' drop-down of enum members and gives integer spin editors a four-digit mask. When the report
' needs data, it copies the entered contact details into header cells and asks the report
' controller for the data source. The parameter order set in SetParameters is shared state,
' because the data handler reads every value by position rather than by name.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraReports.UI
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Requests
Imports Garrofen.Dto.Resources
Imports Garrofen.Shared

Partial Public Class ToeristenBelastingReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    ''' <summary>
    ''' Designer-created layout controls. Most numbered cells hold captions that Initialize
    ''' overwrites. Naam, Adres, Postcode, Land and Email are instead filled with the values the
    ''' user enters, each time DataSourceDemanded runs.
    ''' </summary>
    Friend WithEvents XrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell19 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell21 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell28 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell31 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell34 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell37 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell40 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell43 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell46 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell49 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell52 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents Naam As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents Adres As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents Postcode As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents Land As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents Email As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell83 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell84 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow37 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell85 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell86 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTable6 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow38 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell87 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell88 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow39 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell89 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrPageInfo3 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents XrTableCell90 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrShape7 As DevExpress.XtraReports.UI.XRShape
    Friend WithEvents XrShape8 As DevExpress.XtraReports.UI.XRShape
    Friend WithEvents XrShape12 As DevExpress.XtraReports.UI.XRShape
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTable2 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTable5 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableCell11 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell18 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell20 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell22 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell25 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell26 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell27 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell29 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell30 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell32 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell33 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell35 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell36 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell38 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell39 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell41 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell42 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell44 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell45 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell47 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell48 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell50 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell51 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell53 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell54 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow4 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow5 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow6 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow7 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow11 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow12 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow13 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow14 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow15 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow16 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow17 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow18 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow19 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow20 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow21 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow36 As DevExpress.XtraReports.UI.XRTableRow
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Supplies the report's rows. It is assigned once in a constructor and used only by
    ''' DataSourceDemanded, so it must be set before Initialize or any data request.
    ''' </summary>
    Private ReadOnly _reportController As IReportController

    ''' <summary>
    ''' Resolves the controller through the application-wide dependency resolver, so the report can
    ''' be created without arguments. The field is assigned before Initialize runs.
    ''' </summary>
    Public Sub New()
        _reportController = AppDependencyResolver.Current.GetService(Of IReportController)()
        Call Initialize()
    End Sub

    ''' <summary>
    ''' Takes the controller from the caller instead of the resolver. Everything else is the same
    ''' setup as the parameterless constructor.
    ''' </summary>
    Public Sub New(reportController As IReportController)
        _reportController = reportController
        Call Initialize()
    End Sub

    ''' <summary>
    ''' Shared setup for both constructors. InitializeComponent must come first, because the cells
    ''' whose Text is assigned below only exist after it runs. The parameters are registered here so
    ''' they are in place before any prompt or data request.
    ''' </summary>
    Private Sub Initialize()

        'This call is required by the report designer.
        InitializeComponent()

        ' Benodigde parameters instellen op het rapport 
        SetParameters()
        ' Captions are taken from resources at run time. This replaces whatever text the designer
        ' stored, so the shown wording follows the resource files rather than the layout.
        XrTableCell1.Text = My.Resources.ControllerStrings.NaamEnVoorletterS
        XrTableCell3.Text = My.Resources.ControllerStrings.StraatHuisnr
        XrTableCell5.Text = My.Resources.ControllerStrings.PostcodePlaats
        XrTableCell7.Text = My.Resources.ControllerStrings.Land
        XrTableCell9.Text = My.Resources.ControllerStrings.EMailadres
        XrTableCell12.Text = ResourceStrings.TotalNightsPerMonthPerObject
        XrTableCell14.Text = ResourceStrings.Nights
        XrTableCell23.Text = ResourceStrings.NightsWithTouristTax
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
        XrTableCell83.Text = ResourceStrings.NoSpotsOrBeds
        XrTableCell85.Text = ResourceStrings.Notes
        XrTableCell87.Text = ResourceStrings.DatumLabel
        XrTableCell88.Text = ResourceStrings.SignedBy

        ' Captions for the list of accommodation types, which sits apart from the monthly table
        ' above.
        XrTableCell56.Text = ResourceStrings.TypeOfObjects
        XrTableCell58.Text = ResourceStrings.Hotel
        XrTableCell60.Text = ResourceStrings.Pension
        XrTableCell62.Text = ResourceStrings.BedAndBreakfast
        XrTableCell64.Text = ResourceStrings.GroupAccommodation
        XrTableCell66.Text = ResourceStrings.Camping
        XrTableCell70.Text = ResourceStrings.Caravan
        XrTableCell72.Text = ResourceStrings.Chalet
        XrTableCell74.Text = ResourceStrings.SummerCottage
        XrTableCell78.Text = ResourceStrings.Appartments
        XrTableCell80.Text = ResourceStrings.Other

    End Sub

    ''' <summary>
    ''' Rebuilds the parameter list from scratch, so calling it again drops earlier entries and
    ''' resets every default. The position of each Add is significant: DataSourceDemanded reads
    ''' Parameters(0) through Parameters(9), so inserting or reordering entries here changes which
    ''' values reach the controller and the header cells.
    ''' </summary>
    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        Parameters.Clear()
        ' Index 0, the declaration year. It defaults to the year before the current one, so a run
        ' during year N shows N - 1. It is also formatted into the header text.
        Parameters.Add(New Parameter With {.Description = My.Resources.ControllerStrings.Jaar, .Name = "Jaar", .Type = GetType(Integer), .Visible = True, .Value = System.DateTime.Now.Year - 1})
        ' Index 1, passed to the controller as its second argument. It defaults to 365.
        Parameters.Add(New Parameter With {.Description = My.Resources.ControllerStrings.MaxDagenBelasting, .Name = "MaxDagen", .Type = GetType(Integer), .Visible = True, .Value = 365})
        ' Index 2, the date kind. Its prompt editor becomes a drop-down in
        ' ParametersRequestBeforeShow. It defaults to PeriodeVanType.
        Parameters.Add(New Parameter With {.Description = "Datum type", .Name = "datumsoort", .Type = GetType(TouristTaxDateKind), .Visible = True, .Value = TouristTaxDateKind.PeriodeVanType})
        ' Index 3, the boolean "without owners" flag. It defaults to False.
        Parameters.Add(New Parameter With {.Description = "Zonder eigenaren", .Name = "zondereigenaren", .Type = GetType(Boolean), .Visible = True, .Value = False})
        ' Index 4, the correction codes. They are handed to the controller as the string the user
        ' typed, and no default value is set.
        Parameters.Add(New Parameter With {.Description = ResourceStrings.CorrectionCodes, .Name = "Correctiecodes", .Type = GetType(String), .Visible = True})
        ' Indexes 5 to 9 are display-only. They are copied into the header cells and are never
        ' sent to the controller.
        Parameters.Add(New Parameter With {.Description = My.Resources.ControllerStrings.NaamEnVoorletterS, .Name = "Naam", .Type = GetType(String), .Visible = True})
        Parameters.Add(New Parameter With {.Description = My.Resources.ControllerStrings.StraatHuisnr, .Name = "Adres", .Type = GetType(String), .Visible = True})
        Parameters.Add(New Parameter With {.Description = My.Resources.ControllerStrings.PostcodePlaats, .Name = "pcPlaats", .Type = GetType(String), .Visible = True})
        Parameters.Add(New Parameter With {.Description = My.Resources.ControllerStrings.Land, .Name = "Land", .Type = GetType(String), .Visible = True})
        Parameters.Add(New Parameter With {.Description = My.Resources.ControllerStrings.EMailadres, .Name = "Email", .Type = GetType(String), .Visible = True})

    End Sub

    ''' <summary>
    ''' Runs before the parameter prompt is shown. It only adjusts lookups and editors; parameter
    ''' values are left as they are.
    ''' </summary>
    Private Sub KostenReport_ParametersRequestBeforeShow(sender As Object, e As ParametersRequestEventArgs) Handles Me.ParametersRequestBeforeShow
        ' Adjust the lookup settings for parameters, when necessary. 
        For Each info As ParameterInfo In e.ParametersInformation
            ' Matched by name rather than index, so this lookup survives a reordering of
            ' SetParameters.
            If info.Parameter.Name = "datumsoort" Then
                Dim lookUpSettings As New StaticListLookUpSettings()
                ' Each TouristTaxDateKind member becomes one entry, with the member itself as its
                ' value and its name as its caption. Any member added to the enum therefore shows
                ' up in the list without changes here.
                For Each srt As TouristTaxDateKind In [Enum].GetValues(GetType(TouristTaxDateKind))
                    lookUpSettings.LookUpValues.Add(New LookUpValue(srt, srt.ToString))
                Next
                ' Replacing the lookup settings makes the prompt offer a fixed choice instead of
                ' free entry.
                info.Parameter.LookUpSettings = lookUpSettings
            End If
        Next

        ' Adjust the parameter editors, when necessary. 
        For Each parameterInfo As ParameterInfo In e.ParametersInformation
            ' Both Jaar and MaxDagen are Integer parameters, so both get the same mask. Editors of
            ' any other type are skipped by TryCast returning Nothing.
            If parameterInfo.Parameter.Type = GetType(Integer) Then
                Dim editor As SpinEdit = TryCast(parameterInfo.Editor, SpinEdit)
                If editor IsNot Nothing Then
                    ' A "0000" mask used as the display format, so the value is shown as four
                    ' digits.
                    editor.Properties.EditMask = "0000"
                    editor.Properties.UseMaskAsDisplayFormat = True
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs when the report asks for its data source. It reads every parameter by position, so it
    ''' depends on the order in SetParameters.
    ''' </summary>
    Private Sub ToeristenBelastingReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        ' The header text is the resource pattern with placeholder 0 replaced by the year from
        ' index 0.
        lblHeader.Text = String.Format(My.Resources.ControllerStrings.AangifteToeristenbelastingX0, Parameters(0).Value)
        ' Contact cells take indexes 5 to 9 in order: name, address, postcode and place, country,
        ' e-mail.
        Naam.Text = CStr(Parameters(5).Value)
        Adres.Text = CStr(Parameters(6).Value)
        Postcode.Text = CStr(Parameters(7).Value)
        Land.Text = CStr(Parameters(8).Value)
        Email.Text = CStr(Parameters(9).Value)

        ' The argument order differs from the parameter order. It passes year (0), maximum days
        ' (1), correction codes (4), the owner flag (3) and finally the date kind (2). CInt, CBool
        ' and CType convert the values held by the parameters into the controller's types.
        ' Whatever the controller returns becomes the report's data source.
        DataSource = _reportController.GetToeristenBelastingAangifteReport(CInt(Parameters(0).Value), CInt(Parameters(1).Value), CStr(Parameters(4).Value), CBool(Parameters(3).Value), CType(Parameters(2).Value, TouristTaxDateKind))
    End Sub

#Enable Warning BC42353, BC42356, BC42105, BC42105, BC42105, BC42105, BC42105, BC42105

End Class
