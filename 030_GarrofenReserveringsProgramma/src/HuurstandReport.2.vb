' Builds a rent report with a per-group chart, comparing this year's rent with last year's, on
' DevExpress XtraReports. The constructors load the accommodation groups first, because
' SetParameters adds one Boolean parameter per group after eight fixed parameters. When the data
' source is demanded, the report reads those parameters back by position, turns them into filter
' arguments and fetches the rows from the report controller. Before the parameter panel shows,
' editor masks and lookup lists are set up. Before printing, the two chart series are built once.
Imports System.ComponentModel
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.Shared
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting.Drawing
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraCharts

Partial Public Class HuurstandReport
    Inherits GarrofenReport
    Implements ISetReportParameters

#Region "Private fields"

    ''' <summary>
    ''' Used to fetch the report rows and disposed together with the report.
    ''' </summary>
    Private ReadOnly _reportController As IReportController
    ''' <summary>
    ''' Must be filled before Initialize runs, since SetParameters turns each group into a
    ''' parameter.
    ''' </summary>
    Private ReadOnly _groups As List(Of ReserveringGroep)

#End Region

#Region "Construction and Destruction"

    Public Sub New()
        MyBase.New
        ' This constructor resolves its services itself and passes True to GetAllGroups, where the
        ' injected constructor passes False.
        _reportController = AppDependencyResolver.Current.GetService(Of IReportController)
        _groups = AppDependencyResolver.Current.GetService(Of IAccommodationController).GetAllGroups(True, Nothing)
        Initialize()
    End Sub

    Public Sub New(controller As IReportController, accommodationController As IAccommodationController)
        MyBase.New
        _reportController = controller
        _groups = accommodationController.GetAllGroups(False, Nothing)
        Initialize()
    End Sub

    Private Sub Initialize()
        InitializeComponent()
        XrPictureBox2.ImageSource = New ImageSource(My.Resources.garrofen_logo1, True)
        ' The bracketed names are report expressions, so DevExpress fills them in from bound data
        ' when the report is built.
        XrLabel1.Text = ResourceStrings.Rent & " incl. " & ResourceStrings.VAT & " [Groepnaam]"
        XrTableCell2.Text = ResourceStrings.Rent
        XrTableCell40.Text = ResourceStrings.Rent
        XrTableCell66.Text = ResourceStrings.Difference
        XrTableCell79.Text = ResourceStrings.Index
        XrTableCell92.Text = ResourceStrings.Target
        XrTableCell105.Text = ResourceStrings.Goal
        XrTableCell118.Text = ResourceStrings.Index
        XrTableCell205.Text = "[Ditjaar] tov [VorigJaar]"
        SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        ' Cleared first so a second call does not stack duplicate parameters. The order of the Add
        ' calls below is a contract: the data source handler reads parameters 0 to 7 by index, and
        ' treats everything from 8 on as a group.
        Parameters.Clear()
        Parameters.Add(New Parameter With {
                                          .Description = My.Resources.ControllerStrings.Jaar,
                                          .Name = "Jaar",
                                          .Type = GetType(Integer),
                                          .Visible = True,
                                          .Value = Date.Now.Year
                                          })
        Parameters.Add(New Parameter With {.Description = "Toon -9999", .Name = "showHidden", .Type = GetType(Boolean), .Visible = True, .Value = True})
        Parameters.Add(New Parameter With {.Description = "Toon opties", .Name = "showOptions", .Type = GetType(Boolean), .Visible = True, .Value = False})
        Parameters.Add(New Parameter With {.Description = "Toon bevestigingen", .Name = "showConfirmations", .Type = GetType(Boolean), .Visible = True, .Value = False})
        Parameters.Add(New Parameter With {.Description = "Type", .Name = "KlantType", .Type = GetType(Integer), .Visible = False, .Value = 0})
        Parameters.Add(New Parameter With {.Description = "Toon gastnachten", .Name = "guestnights", .Type = GetType(Boolean), .Visible = True, .Value = False})
        ' This is the only nullable parameter. If it is left empty, CDate in the data handler
        ' turns Nothing into the default Date.
        Parameters.Add(New Parameter With {.Description = "Peildatum", .Name = "peildatum", .Type = GetType(Date?), .Visible = True, .Value = Nothing, .AllowNull = True})
        Parameters.Add(New Parameter With {.Description = "Datumtype", .Name = "DatumType", .Type = GetType(Integer), .Visible = True, .Value = 0})
        For Each group As ReserveringGroep In _groups
            ' The group ID is stored as the parameter name so the data handler can read it back
            ' with CInt. Every group starts selected.
            Parameters.Add(New Parameter With {.Description = group.Naam, .Name = CStr(group.ID), .Type = GetType(Boolean), .Visible = True, .Value = True})
        Next
    End Sub

#End Region

#Region "Private Methods"

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The controller is only disposed when components exists, so both share the same
        ' condition.
        If disposing AndAlso components IsNot Nothing Then
            _reportController.Dispose()
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "DevExpress Form"

    Private Sub BoekingstandReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles MyBase.DataSourceDemanded
        Dim selectedGroupsText = New List(Of String)()
        Dim selectedGroupIDs = New List(Of Integer)()
        ' Starts at 8 because indexes 0 to 7 are the fixed parameters. With three groups, indexes
        ' 8, 9 and 10 are checked, and the ticked ones feed both the ID filter and the caption.
        For i As Integer = 8 To Parameters.Count - 1
            If Parameters(i).Visible AndAlso CBool(Parameters(i).Value) Then
                selectedGroupIDs.Add(CInt(Parameters(i).Name))
                selectedGroupsText.Add(Parameters(i).Description)
            End If
        Next
        ' If no group is ticked, the caption is empty and the ID list passed on is empty.
        SelectedGroups.Text = String.Join(", ", selectedGroupsText)

        Dim klantTypes = New List(Of KlantType)()
        ' Maps 0 to guests and owners, 1 to guests only, and any other value to owners only,
        ' matching the lookup list built before the parameters are shown.
        If CInt(Parameters(4).Value) = 0 Then
            klantTypes.Add(KlantType.Gast)
            klantTypes.Add(KlantType.Eigenaar)
        ElseIf CInt(Parameters(4).Value) = 1 Then
            klantTypes.Add(KlantType.Gast)
        Else
            klantTypes.Add(KlantType.Eigenaar)
        End If

        ' Assumes the integer chosen matches the DateType enum values 0 to 4 offered in the
        ' DatumType lookup.
        Dim dateTypeValue = CType(Parameters(7).Value, DateType)

        ' Arguments go by index: 0 year, 1 show -9999, 2 options, 3 confirmations, 5 guest nights,
        ' 6 reference date, 7 date type. Index 4 has already been turned into klantTypes.
        ObjectDataSource1.DataSource = _reportController.GetBoekingStand(CInt(Parameters(0).Value), selectedGroupIDs,
                                                                        CBool(Parameters(1).Value), klantTypes,
                                                                        CBool(Parameters(2).Value),
                                                                        CBool(Parameters(3).Value), CBool(Parameters(5).Value), CDate(Parameters(6).Value), dateTypeValue)
    End Sub

    Private Sub OmzetverloopReport_ParametersRequestBeforeShow(sender As Object, e As ParametersRequestEventArgs) Handles MyBase.ParametersRequestBeforeShow
        For Each info In e.ParametersInformation
            If info.Parameter.Type Is GetType(Integer) AndAlso info.Parameter.Name = "Jaar" Then
                Dim spin = TryCast(info.Editor, SpinEdit)
                If spin IsNot Nothing Then
                    ' The "0000" mask shows the year as four plain digits, so 2024 does not appear
                    ' with a group separator.
                    spin.Properties.EditMask = "0000"
                    spin.Properties.UseMaskAsDisplayFormat = True
                End If
            End If
            If info.Parameter.Name = "KlantType" Then
                Dim lookup = New StaticListLookUpSettings()
                lookup.LookUpValues.Add(New LookUpValue(0, "Gasten en eigenaren"))
                lookup.LookUpValues.Add(New LookUpValue(1, "Gasten"))
                lookup.LookUpValues.Add(New LookUpValue(2, "Eigenaren"))
                info.Parameter.LookUpSettings = lookup
                ' The value is reset to 0 each time the parameter panel is prepared, so an earlier
                ' choice does not carry over.
                info.Parameter.Value = 0
            End If
            If info.Parameter.Name = "DatumType" Then
                Dim lookup = New StaticListLookUpSettings()
                lookup.LookUpValues.Add(New LookUpValue(0, "Verblijfsdatum"))
                lookup.LookUpValues.Add(New LookUpValue(1, "Boekdatum"))
                lookup.LookUpValues.Add(New LookUpValue(2, "Aankomstdatum"))
                lookup.LookUpValues.Add(New LookUpValue(3, "Vertrekdatum"))
                lookup.LookUpValues.Add(New LookUpValue(4, "Factuurdatum"))
                info.Parameter.LookUpSettings = lookup
                ' Same reset here: the date type goes back to 0, the first entry in the list,
                ' every time the panel opens.
                info.Parameter.Value = 0
            End If
        Next
    End Sub

    Private Sub BoekingstandReport_BeforePrint(sender As Object, e As CancelEventArgs) Handles MyBase.BeforePrint
        ' Guarded so that printing again does not add duplicate series. Series are looked up by
        ' name below, so these names must match the Add calls exactly.
        If XrChart1.Series.Count = 0 Then
            XrChart1.Series.Add(ResourceStrings.RentLastYear, ViewType.SideBySideStackedBar)
            XrChart1.Series.Add(ResourceStrings.Rent & " dit jaar", ViewType.SideBySideStackedBar)

            XrChart1.Series(ResourceStrings.Rent & " dit jaar").LabelsVisibility = DefaultBoolean.False
            XrChart1.Series(ResourceStrings.Rent & " dit jaar").ArgumentDataMember = "Naam"
            XrChart1.Series(ResourceStrings.Rent & " dit jaar").ValueDataMembers.AddRange(New String() {"HuurOmzet"})
            XrChart1.Series(ResourceStrings.Rent & " dit jaar").Label.TextPattern = "{VP:c0}"
            XrChart1.Series(ResourceStrings.Rent & " dit jaar").Label.ResolveOverlappingMode = ResolveOverlappingMode.Default
            ' Putting the two series in different stacked groups, 0 and 1, draws them as separate
            ' bars side by side for each group name instead of stacking them on one bar.
            CType(XrChart1.Series(ResourceStrings.Rent & " dit jaar").View, SideBySideStackedBarSeriesView).StackedGroup = 0

            XrChart1.Series(ResourceStrings.RentLastYear).LabelsVisibility = DefaultBoolean.False
            XrChart1.Series(ResourceStrings.RentLastYear).ArgumentDataMember = "Naam"
            ' This series reads last year's rent from HuurOmzetVorigJaar. The other series reads
            ' HuurOmzet, and both use Naam as the argument.
            XrChart1.Series(ResourceStrings.RentLastYear).ValueDataMembers.AddRange(New String() {"HuurOmzetVorigJaar"})
            XrChart1.Series(ResourceStrings.RentLastYear).Label.TextPattern = "{VP:c0}"
            XrChart1.Series(ResourceStrings.RentLastYear).Label.ResolveOverlappingMode = ResolveOverlappingMode.Default
            CType(XrChart1.Series(ResourceStrings.RentLastYear).View, SideBySideStackedBarSeriesView).StackedGroup = 1
        End If
    End Sub

#End Region
End Class
