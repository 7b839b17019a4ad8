' Builds an occupancy report whose parameters are a date range, a status flag, a customer type and
' one checkbox per accommodation group. The constructors fill _reportController and _groups before
' Initialize runs, because SetParameters creates one parameter per group. When the parameter
' prompt opens, group parameters get checkbox editors and the customer type gets a fixed lookup
' list. When data is demanded, the parameters are read back by position and passed to the report
' controller, whose single result becomes the data source.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.Parameters
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Garrofen.Data

Partial Public Class BezettingsOverzichtReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            ' The controller is cast to IDisposable and released together with the designer
            ' components.
            CType(_reportController, IDisposable).Dispose()
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public Sub New()

        ' Warning: Maak gebruik van Dependancy Injection
        _reportController = AppDependencyResolver.Current.GetService(Of IReportController)()
        Dim accommodationController As IAccommodationController = AppDependencyResolver.Current.GetService(Of IAccommodationController)()
        ' Groups must be loaded here, before Initialize, since SetParameters builds one parameter
        ' per loaded group; this constructor passes True as the first GetAllGroups argument where
        ' the other one passes False.
        _groups = accommodationController.GetAllGroups(True, Nothing)
        Initialize()
    End Sub

    Public Sub New(reportController As IReportController, accommodationController As IAccommodationController)
        _reportController = reportController
        _groups = accommodationController.GetAllGroups(False, Nothing)
        Initialize()
    End Sub

    Private Sub Initialize()
        InitializeComponent()
        ' The header and column captions below are filled from localized resources after the
        ' designer components exist.
        SetParameters()


        'SET VERTALING
        lblHeader.Text = My.Resources.ControllerStrings.Bezettingsoverzicht

        XrTableCell1.Text = My.Resources.ControllerStrings.Bezetting
        XrTableCell2.Text = My.Resources.ControllerStrings.Aankomst
        XrTableCell3.Text = My.Resources.ControllerStrings.Vertrek
        XrTableCell8.Text = My.Resources.ControllerStrings.Aanwezig
        XrTableCell7.Text = My.Resources.ControllerStrings.TotaalAccs
        XrLabel1.Text = My.Resources.ControllerStrings.Totaal

        XrTableCell12.Text = My.Resources.ControllerStrings.Acc
        XrTableCell15.Text = My.Resources.ControllerStrings.Acc
        XrTableCell11.Text = My.Resources.ControllerStrings.Baby
        XrTableCell14.Text = My.Resources.ControllerStrings.Baby
        XrTableCell18.Text = My.Resources.ControllerStrings.Baby

        XrTableCell10.Text = My.Resources.ControllerStrings.Kind
        XrTableCell16.Text = My.Resources.ControllerStrings.Kind
        XrTableCell21.Text = My.Resources.ControllerStrings.Kind

        XrTableCell13.Text = My.Resources.ControllerStrings.Volw
        XrTableCell17.Text = My.Resources.ControllerStrings.Volw
        XrTableCell20.Text = My.Resources.ControllerStrings.Volw

        XrTableCell5.Text = My.Resources.ControllerStrings.Senior
        XrTableCell6.Text = My.Resources.ControllerStrings.Senior
        XrTableCell9.Text = My.Resources.ControllerStrings.Senior
    End Sub


    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        ' Clearing first keeps repeated calls from adding a second set of parameters.
        Me.Parameters.Clear()
        ' The order of these four parameters matters: OnDataSourceDemanded reads them by index 0
        ' to 3. The defaults span a four-week window starting seven days before today.
        Me.Parameters.Add(New Parameter With {.Description = My.Resources.ControllerStrings.Vanaf, .Name = "DatumVanaf", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.Date.AddDays(-7)})
        Me.Parameters.Add(New Parameter With {.Description = My.Resources.ControllerStrings.TotEnMet, .Name = "DatumTotEnMet", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.Date.AddDays(21)})
        Me.Parameters.Add(New Parameter With {.Description = My.Resources.ControllerStrings.MetStatusReservering, .Name = "MetStatusReservering", .Type = GetType(Boolean), .Visible = True, .Value = True})
        Me.Parameters.Add(New Parameter With {.Description = "Type", .Name = "KlantType", .Type = GetType(Integer), .Visible = True, .Value = 0})

        For Each group In _groups
            ' A group with ID 12 becomes parameter "grp_12"; OnDataSourceDemanded strips the
            ' prefix to recover the ID.
            Me.Parameters.Add(New Parameter With {.Description = group.Naam, .Name = "grp_" & group.ID, .Type = GetType(Boolean), .Visible = True, .Value = True})
        Next
    End Sub

    Protected Overrides Sub OnParametersRequestBeforeShow(ByVal e As ParametersRequestEventArgs)
        For Each parameterInfo In e.ParametersInformation
            For Each group In _groups
                ' Removing the "grp_" prefix from "grp_12" leaves "12", which matches the group
                ' whose ID converts to that string.
                If parameterInfo.Parameter.Name.Replace("grp_", "") = group.ID.ToString Then
                    ' Each matching group parameter is shown as an unlabelled checkbox, and its
                    ' Tag holds the group ID.
                    parameterInfo.Editor = New CheckEdit With {.Text = ""}
                    parameterInfo.Editor.Tag = group.ID
                End If
            Next

            If parameterInfo.Parameter.Name = "KlantType" Then
                Dim lookupSettings As New DevExpress.XtraReports.Parameters.StaticListLookUpSettings
                lookupSettings.LookUpValues.Add(New DevExpress.XtraReports.Parameters.LookUpValue(0, "Gasten en eigenaren"))
                lookupSettings.LookUpValues.Add(New DevExpress.XtraReports.Parameters.LookUpValue(1, "Gasten"))
                lookupSettings.LookUpValues.Add(New DevExpress.XtraReports.Parameters.LookUpValue(2, "Eigenaren"))
                ' The stored values 0, 1 and 2 are the ones OnDataSourceDemanded maps to customer
                ' types.
                parameterInfo.Parameter.LookUpSettings = lookupSettings
                ' The value goes back to 0 every time the prompt is shown.
                parameterInfo.Parameter.Value = 0

            End If
        Next
    End Sub

    Protected Overrides Sub OnDataSourceDemanded(ByVal e As EventArgs)
        MyBase.OnDataSourceDemanded(e)

        Dim groupnames As New List(Of String)
        Dim groupIDs As New List(Of Integer)

        ' Index 4 is the first group parameter, because SetParameters adds the four fixed
        ' parameters first. Only visible parameters whose value is True count as selected.
        For i As Integer = 4 To Me.Parameters.Count - 1 Step 1
            If Me.Parameters(i).Visible AndAlso CBool(Me.Parameters(i)?.Value) Then
                groupIDs.Add(CInt(Me.Parameters(i).Name.Replace("grp_", "")))
                groupnames.Add(Me.Parameters(i).Description)
            End If
        Next

        ' The label lists the chosen group names separated by commas, and it is empty when no
        ' group is checked.
        SelectedGroups.Text = String.Join(", ", groupnames)

        Dim klantTypes As New List(Of KlantType)
        ' A value of 0 selects guests and owners, 1 selects only guests, and any other value
        ' selects only owners.
        If CInt(Me.Parameters(3).Value) = 0 Then
            klantTypes.Add(KlantType.Gast)
            klantTypes.Add(KlantType.Eigenaar)
        ElseIf CInt(Me.Parameters(3).Value) = 1 Then
            klantTypes.Add(KlantType.Gast)
        Else
            klantTypes.Add(KlantType.Eigenaar)
        End If

        ' The controller returns one overview object, which is wrapped in a single-item list so
        ' the report gets a collection to bind to.
        Dim declaratie As New List(Of Bezettingsoverzicht)
        declaratie.Add(_reportController.GetBezettingsoverzicht(CDate(Me.Parameters(0).Value), CDate(Me.Parameters(1).Value),
                                                groupIDs, CBool(Me.Parameters(2).Value), klantTypes))
        MyBase.DataSource = declaratie
    End Sub

End Class
