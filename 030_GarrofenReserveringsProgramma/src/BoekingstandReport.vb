' Defines a DevExpress report that asks the user for a year, display switches, a customer type, a
' reference date, a date type and one on/off choice per reservation group, then loads its rows
' from the report controller. Construction resolves or receives the controllers, loads the group
' list, builds the layout, sets headings from resource strings and rebuilds the parameter
' collection. When the report needs data, DataSourceDemanded reads the parameters by position,
' converts them into a group-ID list and a customer-type list, and binds the result of
' GetBoekingStand to ObjectDataSource1. Before the prompt appears, ParametersRequestBeforeShow
' adds a four-digit year mask and fills the drop-down lists for customer type and date type. The
' positional reads depend on the exact order in which SetParameters adds the parameters.
Imports DevExpress.XtraReports.UI
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Garrofen.Business.Interfaces
Imports Garrofen.Dto.Resources
Imports DevExpress.XtraReports.Parameters

Partial Public Class BoekingstandReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    ''' <summary>
    ''' Designer container; Dispose releases it and the report controller together.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ObjectDataSource1 As DevExpress.DataAccess.ObjectBinding.ObjectDataSource
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The parameter used at run time is the one SetParameters adds under the name "Jaar".
    ''' DataSourceDemanded reads it by position 0, not through this field.
    ''' </summary>
    Friend WithEvents Jaar As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell40 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell53 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Together with Ditjaar, this calculated field is named inside the bracketed text that
    ''' Initialize assigns to XrTableCell205, so renaming either field would break that text.
    ''' </summary>
    Friend WithEvents VorigJaar As DevExpress.XtraReports.UI.CalculatedField
    Friend WithEvents Ditjaar As DevExpress.XtraReports.UI.CalculatedField
    Friend WithEvents XrTableCell66 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell79 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell92 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell105 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell118 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrPictureBox2 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrTableCell169 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell183 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell158 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell159 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell160 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell161 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell162 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell163 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell164 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell165 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell166 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell167 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell168 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell182 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell196 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow15 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell197 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell198 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell201 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell204 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell205 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell207 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell210 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell208 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell209 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Shows the comma-separated names of the checked groups, or empty text when none are checked.
    ''' </summary>
    Friend WithEvents SelectedGroups As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents XrPageBreak1 As DevExpress.XtraReports.UI.XRPageBreak
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents XrPanel1 As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell10 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell11 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell13 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell14 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell16 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell18 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell19 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell20 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell21 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell22 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell23 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell24 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell25 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell26 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell27 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell28 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell29 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell30 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell31 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell32 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell33 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell34 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell35 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell36 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell37 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell38 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell39 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell41 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell42 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell43 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell44 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell54 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell55 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell56 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell57 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow4 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow5 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow6 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow7 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow8 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow9 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow10 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow11 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow12 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow13 As DevExpress.XtraReports.UI.XRTableRow

    ''' <summary>
    ''' Supplies the report rows in DataSourceDemanded and is disposed with the report.
    ''' </summary>
    Private _reportController As IReportController
    ''' <summary>
    ''' Each group here becomes a boolean parameter added after the seven fixed ones, so the group
    ''' list must be loaded before SetParameters runs.
    ''' </summary>
    Private _groups As List(Of ReserveringGroep)

    ''' <summary>
    ''' Resolves both controllers from the application resolver. It passes True to GetAllGroups,
    ''' while the injecting constructor passes False.
    ''' </summary>
    Public Sub New()
        _reportController = AppDependencyResolver.Current.GetService(Of IReportController)()
        _groups = AppDependencyResolver.Current.GetService(Of IAccommodationController)().GetAllGroups(True, Nothing)

        ' Must come after _groups is assigned, because Initialize calls SetParameters, which
        ' enumerates _groups.
        Initialize()
    End Sub

    ''' <summary>
    ''' The accommodation controller is used only to load the groups here and is not kept.
    ''' </summary>
    Public Sub New(ByVal controller As IReportController, ByVal accommodationController As IAccommodationController)
        _reportController = controller
        _groups = accommodationController.GetAllGroups(False, Nothing)

        Initialize()
    End Sub

    ''' <summary>
    ''' InitializeComponent creates the controls, so it has to run before any of the text
    ''' assignments that follow.
    ''' </summary>
    Private Sub Initialize()
        InitializeComponent()

        XrPictureBox2.ImageSource = New DevExpress.XtraPrinting.Drawing.ImageSource(My.Resources.Garrofen_logo1, True)
        ' The bracketed part is not resolved here; the report engine fills it from the bound data
        ' field of that name when the report prints.
        XrLabel1.Text = ResourceStrings.BookingMode & " incl. " & ResourceStrings.VAT & " [Groepnaam]"
        XrTableCell2.Text = ResourceStrings.Rent
        XrTableCell3.Text = ResourceStrings.Owners
        XrTableCell169.Text = ResourceStrings.Total

        ' A second column block repeats the Rent, Owners and Total headings and adds Difference
        ' and Index.
        XrTableCell40.Text = ResourceStrings.Rent
        XrTableCell53.Text = ResourceStrings.Owners
        XrTableCell183.Text = ResourceStrings.Total
        XrTableCell66.Text = ResourceStrings.Difference
        XrTableCell79.Text = ResourceStrings.Index

        XrTableCell92.Text = ResourceStrings.Target
        XrTableCell105.Text = ResourceStrings.Goal
        XrTableCell118.Text = ResourceStrings.Index

        ' Both bracketed names refer to the calculated fields, so this cell shows this year's
        ' value against last year's.
        XrTableCell205.Text = "[Ditjaar] tov [VorigJaar]"
        SetParameters()
    End Sub

    ''' <summary>
    ''' Clears and rebuilds the collection in a fixed order. Positions 0 to 6 are read by index in
    ''' DataSourceDemanded, and groups start at position 7, so inserting or removing a fixed
    ''' parameter shifts every read.
    ''' </summary>
    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        Me.Parameters.Clear()
        ' Position 0. The default is the current calendar year at the moment the report is built.
        Me.Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.Jaar, .Name = "Jaar", .Type = GetType(Integer), .Value = DateTime.Now.Year, .Visible = True})
        Me.Parameters.Add(New Parameter() With {.Description = "Toon -9999", .Name = "showHidden", .Type = GetType(Boolean), .Value = True, .Visible = True})
        Me.Parameters.Add(New Parameter() With {.Description = "Toon opties", .Name = "showOptions", .Type = GetType(Boolean), .Value = False, .Visible = True})
        Me.Parameters.Add(New Parameter() With {.Description = "Toon bevestigingen", .Name = "showConfirmations", .Type = GetType(Boolean), .Value = False, .Visible = True})
        ' Position 4. 0 means guests and owners, 1 means guests, and any other value means owners,
        ' matching the lookup set before the prompt.
        Me.Parameters.Add(New Parameter() With {.Description = "Type", .Name = "KlantType", .Type = GetType(Integer), .Value = 0, .Visible = True})
        ' Position 5. It may be left empty; CDate in DataSourceDemanded then turns the null into
        ' the default Date value.
        Me.Parameters.Add(New Parameter() With {.Description = "Peildatum", .Name = "peildatum", .Type = GetType(Nullable(Of Date)), .Value = Nothing, .Visible = True, .AllowNull = True})
        ' Position 6. It is converted to DateType when the data is requested.
        Me.Parameters.Add(New Parameter() With {.Description = "Datumtype", .Name = "DatumType", .Type = GetType(Integer), .Value = 0, .Visible = True})
        For Each grp In _groups
            ' The name holds the group ID as text and is converted back to Integer when it is
            ' added to the selection list. The description is the group name, shown both in the
            ' prompt and in SelectedGroups.
            Me.Parameters.Add(New Parameter() With {.Description = grp.Naam, .Name = grp.ID, .Type = GetType(Boolean), .Value = True, .Visible = True})
        Next
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The report controller is disposed only in this branch, that is, when disposing is true
        ' and the designer container exists.
        If disposing AndAlso Not components Is Nothing Then
            _reportController.Dispose()
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Runs when the report needs data. It translates the parameter values into the controller's
    ''' arguments and binds the returned data.
    ''' </summary>
    Private Sub BoekingstandReport_DataSourceDemanded(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.DataSourceDemanded

        'check welke groepen geselecteerd zijn
        Dim list As New List(Of Integer)
        ' Kept in step with list so that the label shows the names of exactly the IDs sent to the
        ' controller.
        Dim listGroepNamen As New List(Of String)

        'alle parameters van de 7e een groep
        For index As Integer = 7 To Me.Parameters.Count - 1
            ' Hidden parameters are skipped, even if their value is true.
            If Me.Parameters.Item(index).Visible Then
                ' Only checked groups are sent. If none are checked, an empty list is passed on.
                If CBool(Me.Parameters.Item(index).Value) Then
                    list.Add(Me.Parameters.Item(index).Name)
                    listGroepNamen.Add(Me.Parameters.Item(index).Description)
                End If
            End If
        Next

        Me.SelectedGroups.Text = String.Join(", ", listGroepNamen)

        ' Example: KlantType 1 gives only Gast; 0 gives Gast and Eigenaar; 2, or any other value,
        ' gives only Eigenaar.
        Dim listKlantType As New List(Of KlantType)
        'klanten
        If CInt(Me.Parameters.Item(4).Value) = 0 Then
            'gasten en eigenaren
            listKlantType.Add(KlantType.Gast)
            listKlantType.Add(KlantType.Eigenaar)
        ElseIf CInt(Me.Parameters.Item(4).Value) = 1 Then
            'gasten
            listKlantType.Add(KlantType.Gast)
        Else
            'eigenaren
            listKlantType.Add(KlantType.Eigenaar)
        End If

        ' The Integer value from the DatumType lookup (0 to 4) is converted implicitly to the
        ' DateType enum.
        Dim datumType As DateType = Me.Parameters.Item(6).Value

        ' Arguments in order: year (position 0), group IDs, showHidden (1), customer types,
        ' showOptions (2), showConfirmations (3), a fixed False, reference date (5) and date type
        ' (6).
        ObjectDataSource1.DataSource = _reportController.GetBoekingStand(Me.Parameters.Item(0).Value, list, CBool(Me.Parameters.Item(1).Value), listKlantType, CBool(Me.Parameters.Item(2).Value), CBool(Me.Parameters.Item(3).Value), False, CDate(Me.Parameters.Item(5).Value), datumType)

    End Sub

    ''' <summary>
    ''' Runs before the parameter prompt is shown and adjusts editors and lookups for specific
    ''' parameters by name.
    ''' </summary>
    Private Sub OmzetverloopReport_ParametersRequestBeforeShow(sender As Object, e As ParametersRequestEventArgs) Handles Me.ParametersRequestBeforeShow
        For Each paramInfo As ParameterInfo In e.ParametersInformation

            ' Access SpinEdit properties to set the editing mask.
            If paramInfo.Parameter.Type Is GetType(Integer) AndAlso paramInfo.Parameter.Name = "Jaar" Then
                ' TryCast yields Nothing when the editor is not a SpinEdit, and the mask is then
                ' skipped.
                Dim editor As DevExpress.XtraEditors.SpinEdit = TryCast(paramInfo.Editor, DevExpress.XtraEditors.SpinEdit)
                If Not editor Is Nothing Then
                    ' Limits the input to four digits, and because the mask also serves as the
                    ' display format, a year such as 2024 appears without a group separator.
                    editor.Properties.EditMask = "0000"
                    editor.Properties.UseMaskAsDisplayFormat = True
                End If
            End If

            If paramInfo.Parameter.Name = "KlantType" Then
                ' These three values match the branches on position 4 in DataSourceDemanded.
                Dim lookup As New StaticListLookUpSettings()
                lookup.LookUpValues.Add(New LookUpValue(0, "Gasten en eigenaren"))
                lookup.LookUpValues.Add(New LookUpValue(1, "Gasten"))
                lookup.LookUpValues.Add(New LookUpValue(2, "Eigenaren"))
                ' Assign the lookup data source to properties of the report parameter. 
                paramInfo.Parameter.LookUpSettings = lookup
                ' Resets the choice to 0 every time the prompt opens, so a previously chosen
                ' customer type is not kept.
                paramInfo.Parameter.Value = 0
            End If
            If paramInfo.Parameter.Name = "DatumType" Then
                Dim lookup As New StaticListLookUpSettings()
                ' The values 0 to 4 are what position 6 carries into the DateType conversion.
                lookup.LookUpValues.Add(New LookUpValue(0, "Verblijfsdatum"))
                lookup.LookUpValues.Add(New LookUpValue(1, "Boekdatum"))
                lookup.LookUpValues.Add(New LookUpValue(2, "Aankomstdatum"))
                lookup.LookUpValues.Add(New LookUpValue(3, "Vertrekdatum"))
                lookup.LookUpValues.Add(New LookUpValue(4, "Factuurdatum"))
                ' Assign the lookup data source to properties of the report parameter. 
                paramInfo.Parameter.LookUpSettings = lookup
                ' Likewise resets the date type to 0 each time the prompt opens.
                paramInfo.Parameter.Value = 0
            End If
        Next
    End Sub
End Class
