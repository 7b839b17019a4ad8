' Builds a reservation list report whose filters, header text and data query all depend on one
' list type chosen at construction. The constructor stores that type, sets the fixed column
' captions from resources and calls SetParameters, which rebuilds the parameter collection and the
' header for that type. Before the parameter panel is shown, ParametersRequestBeforeShow gives the
' boolean parameters captioned check box editors. On submit, ParametersRequestSubmit toggles the
' two detail bands and loads the data source from ReserveringLijstController. Both handlers read
' parameters by position, so they depend on the exact order in which SetParameters adds them.
Imports System.ComponentModel
Imports DevExpress.Data.Mask
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI

Namespace Controllers
''' <summary>
''' Report class implementing ISetReportParameters; its only state of its own is the list type in
''' _lijst, which every Select Case below branches on.
''' </summary>
Public Class ReserveringenLijstOmzet
    Implements ISetReportParameters

    ''' <summary>
    ''' Set once in the constructor and read by SetParameters and ParametersRequestSubmit; a value
    ''' that matches no Case leaves the parameter collection empty after the Clear and leaves the
    ''' header text unchanged.
    ''' </summary>
    Private _lijst As ReserveringLijstType

    ''' <summary>
    ''' Contstructor
    ''' </summary>
    ''' <param name="lijst">Type van de lijst</param>
    ''' <remarks></remarks>
    Public Sub New(lijst As ReserveringLijstType)
        InitializeComponent()

        ' Must be assigned before SetParameters runs at the end of this constructor, because that
        ' method branches on it.
        _lijst = lijst

        ' These captions overwrite whatever text InitializeComponent gave the labels, so the
        ' column headings follow the ControllerStrings resources.
        XrLabel18.Text = My.Resources.ControllerStrings.Totaal
        XrLabel14.Text = My.Resources.ControllerStrings.Aankomst
        XrLabel15.Text = My.Resources.ControllerStrings.Vertrek
        XrLabel11.Text = My.Resources.ControllerStrings.AccommodatieS
        XrLabel1.Text = My.Resources.ControllerStrings.Email
        XrLabel12.Text = My.Resources.ControllerStrings.Contactpersoon
        XrLabel5.Text = My.Resources.ControllerStrings.Telefoon

        ' Runs after InitializeComponent, so lblHeader and the Parameters collection exist when
        ' SetParameters fills them.
        SetParameters()
    End Sub

    ''' <summary>
    ''' Bepaal de invulling van de parameters, afhankelijk van het type lijst 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        'Clear existing parameters
        Me.Parameters.Clear()

        ' Each Case adds its filters first and ends with Reizigers, then Details. The event
        ' handlers take those two as the second-to-last and last entries and read the filters from
        ' index 0 upward. New parameters must therefore go before Reizigers, in the order the
        ' matching controller call expects. Clearing first lets repeated calls through
        ' ISetReportParameters rebuild the list instead of adding duplicates.
        Select Case _lijst
            Case ReserveringLijstType.AankomstlijstKlanten
                ' Index 0, the first argument of GetLijstAankomendeKlanten; .Date strips the time,
                ' so the default is today at midnight.
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.Vanaf,
                                .Name = "DatumVanaf",
                                .Type = GetType(System.DateTime),
                                .Visible = True,
                                .Value = DateTime.Now.Date
                                })
                ' Index 1, defaulting to seven days after today; a run on a Monday gives Monday
                ' through the following Monday, eight calendar days counting both ends.
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.TotEnMet,
                                .Name = "DatumTotEnMet",
                                .Type = GetType(System.DateTime),
                                .Visible = True,
                                .Value = DateTime.Now.AddDays(7).Date
                                })
                ' Index 2, passed as the third controller argument and off by default. The
                ' description is a single space, because the visible caption comes from the
                ' CheckEdit text set in ParametersRequestBeforeShow.
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Inclusiefstatusreservering",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = False
                                })
                ' Second-to-last entry: ParametersRequestSubmit uses its value to show or hide
                ' DetailReportReizigers, and it is on by default for this list.
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Reizigers",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = True
                                })
                ' Last entry: its value drives DetailReport visibility, and
                ' ParametersRequestBeforeShow gives it the cost-line check box.
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Details",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = True
                                })

                ' Header text is chosen here alongside the parameters, so it is refreshed whenever
                ' SetParameters runs.
                lblHeader.Text = My.Resources.ControllerStrings.AankomstlijstKlanten
            ' Same five parameters, in the same order and with the same defaults, as the arrival
            ' list; only the header and the controller method called on submit differ.
            Case ReserveringLijstType.VertreklijstKlanten
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.Vanaf,
                                .Name = "DatumVanaf",
                                .Type = GetType(System.DateTime),
                                .Visible = True,
                                .Value = DateTime.Now.Date
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.TotEnMet,
                                .Name = "DatumTotEnMet",
                                .Type = GetType(System.DateTime),
                                .Visible = True,
                                .Value = DateTime.Now.AddDays(7).Date
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Inclusiefstatusreservering",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = False
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Reizigers",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = True
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Details",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = True
                                })

                lblHeader.Text = My.Resources.ControllerStrings.VertreklijstKlanten
            Case ReserveringLijstType.Aanwezigheidslijst
                ' A single reference date instead of a range; it becomes index 0 and the first
                ' argument of GetAanwezigheidsLijst.
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                 .Description = My.Resources.ControllerStrings.AanwezigOp,
                                 .Name = "Datum",
                                 .Type = GetType(System.DateTime),
                                 .Visible = True,
                                 .Value = DateTime.Now.Date
                                })
                ' Index 1 for this list type, because there is no second date.
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Inclusiefstatusreservering",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = False
                                })
                ' Index 2; only the attendance list adds this flag, so ParametersRequestBeforeShow
                ' finds it by name rather than by position.
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Ingechecked",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = False
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Reizigers",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = True
                                })
                ' Details defaults to off here, unlike the arrival and departure lists, so cost
                ' lines start hidden.
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Details",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = False
                                })

                lblHeader.Text = My.Resources.ControllerStrings.Aanwezigheidslijst
            Case ReserveringLijstType.AlleReserveringen
                ' This type has only two filters, so FetchAllReserveringen receives indices 0 and
                ' 1, and Reizigers and Details are indices 2 and 3.
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                 .Description = My.Resources.ControllerStrings.AankomstVanaf,
                                 .Name = "DatumVanaf",
                                 .Type = GetType(System.DateTime),
                                 .Visible = True,
                                 .Value = DateTime.Now.Date
                                })
                ' Default window of one month ahead; AddMonths clamps to the end of the month, so
                ' a run on the 31st of a month followed by a 30-day month ends on the 30th.
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.AankomstTotEnMet,
                                .Name = "DatumTotEnMet",
                                .Type = GetType(System.DateTime),
                                .Visible = True,
                                .Value = DateTime.Now.AddMonths(1).Date
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Reizigers",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = False
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Details",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = False
                                })

                lblHeader.Text = My.Resources.ControllerStrings.AlleReserveringen
            Case ReserveringLijstType.ReserveringenOpenstaand
                ' Number filter defaulting to 1 through 99999999, at indices 0 and 1, ahead of the
                ' two arrival dates at indices 2 and 3.
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.NrVanaf,
                                .Name = "NrVanaf",
                                .Type = GetType(Integer),
                                .Visible = True,
                                .Value = 1
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.NrTotEnMet,
                                .Name = "NrTotEnMet",
                                .Type = GetType(Integer),
                                .Visible = True,
                                .Value = 99999999
                                })
                ' Start of the previous calendar year: if today falls in year Y, the default is 1
                ' January of Y-1.
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.AankomstVanaf,
                                .Name = "DatumVanaf",
                                .Type = GetType(System.DateTime),
                                .Visible = True,
                                .Value = New DateTime(DateTime.Now.Date.AddYears(-1).Year, 1, 1)
                                })
                ' End of the next calendar year, 31 December of Y+1, which together with the start
                ' gives a default window of three whole calendar years.
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.AankomstTotEnMet,
                                .Name = "DatumTotEnMet",
                                .Type = GetType(System.DateTime),
                                .Visible = True,
                                .Value = New DateTime(DateTime.Now.Date.AddYears(1).Year, 12, 31)
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Reizigers",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = False
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Details",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = False
                                })

                lblHeader.Text = My.Resources.ControllerStrings.OpenstaandeReserveringen
            ' Both list types get identical parameters and only their header differs, chosen
            ' below; ParametersRequestSubmit sends each to its own controller method.
            Case ReserveringLijstType.OpenstaandMetBetaling, ReserveringLijstType.ReserveringenZonderBetaling
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.NrVanaf,
                                .Name = "NrVanaf",
                                .Type = GetType(Integer),
                                .Visible = True,
                                .Value = 1
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.NrTotEnMet,
                                .Name = "NrTotEnMet",
                                .Type = GetType(Integer),
                                .Visible = True,
                                .Value = 99999999
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.AankomstVanaf,
                                .Name = "DatumVanaf",
                                .Type = GetType(System.DateTime),
                                .Visible = True,
                                .Value = New DateTime(DateTime.Now.Date.AddYears(-1).Year, 1, 1)
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.AankomstTotEnMet,
                                .Name = "DatumTotEnMet",
                                .Type = GetType(System.DateTime),
                                .Visible = True,
                                .Value = New DateTime(DateTime.Now.Date.AddYears(1).Year, 12, 31)
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Reizigers",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = False
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Details",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = False
                                })

                If _lijst = ReserveringLijstType.OpenstaandMetBetaling Then
                    lblHeader.Text = My.Resources.ControllerStrings.OpenstaandMetAanbetaling
                Else
                    lblHeader.Text = My.Resources.ControllerStrings.OpenstaandZonderAanbetaling
                End If

            ' Same six parameters and defaults as the two cases above; the header again depends on
            ' which of the two types was given.
            Case ReserveringLijstType.ReserveringenVervallenAanbetaling, 
                 ReserveringLijstType.NietGefactureerd
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.NrVanaf,
                                .Name = "NrVanaf",
                                .Type = GetType(Integer),
                                .Visible = True,
                                .Value = 1
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.NrTotEnMet,
                                .Name = "NrTotEnMet",
                                .Type = GetType(Integer),
                                .Visible = True,
                                .Value = 99999999
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.AankomstVanaf,
                                .Name = "DatumVanaf",
                                .Type = GetType(System.DateTime),
                                .Visible = True,
                                .Value = New DateTime(DateTime.Now.Date.AddYears(-1).Year, 1, 1)
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = My.Resources.ControllerStrings.AankomstTotEnMet,
                                .Name = "DatumTotEnMet",
                                .Type = GetType(System.DateTime),
                                .Visible = True,
                                .Value = New DateTime(DateTime.Now.Date.AddYears(1).Year, 12, 31)
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Reizigers",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = False
                                })
                Me.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter() With {
                                .Description = " ",
                                .Name = "Details",
                                .Type = GetType(Boolean),
                                .Visible = True,
                                .Value = False
                                })

                If _lijst = ReserveringLijstType.NietGefactureerd Then
                    lblHeader.Text = My.Resources.ControllerStrings.NietGefactureerdeReserveringen
                Else
                    lblHeader.Text = "Vervallen aanbetaling"
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Runs before the parameter panel appears and replaces the default editors of the boolean
    ''' parameters with CheckEdit controls that carry their captions. The two display flags are
    ''' found by position: last is Details, second-to-last is Reizigers. This assumes at least two
    ''' parameters, which every Case in SetParameters provides. The optional filters are found by
    ''' name, because only some list types have them.
    ''' </summary>
    Private Sub ReserveringenLijst_ParametersRequestBeforeShow(sender As Object, e As DevExpress.XtraReports.Parameters.ParametersRequestEventArgs) Handles Me.ParametersRequestBeforeShow
        'Toon kostenregels checkbox

        Dim cbKostenregels As DevExpress.XtraReports.Parameters.ParameterInfo = e.ParametersInformation(e.ParametersInformation.Count - 1)
        ' A new CheckEdit each time the panel is requested; its Text is the caption shown next to
        ' the box, which is why the parameter description was left as a space.
        Dim edit1 = New DevExpress.XtraEditors.CheckEdit
        edit1.Text = My.Resources.ControllerStrings.ToonKostenregels
        cbKostenregels.Editor = edit1

        'Toon klanten checkbox
        Dim cbKlanten As DevExpress.XtraReports.Parameters.ParameterInfo = e.ParametersInformation(e.ParametersInformation.Count - 2)
        ' Same pattern for the entry just before Details, which is always Reizigers for the
        ' handled list types.
        Dim edit2 = New DevExpress.XtraEditors.CheckEdit
        edit2.Text = My.Resources.ControllerStrings.ToonReizigers
        cbKlanten.Editor = edit2


        ' Inclusiefstatusreservering exists only for the arrival, departure and attendance lists,
        ' and Ingechecked only for the attendance list; for every other type, neither branch
        ' matches and the loop changes nothing.
        For Each myParam In e.ParametersInformation
            If myParam.Parameter.Name = "Inclusiefstatusreservering" Then
                Dim cb As DevExpress.XtraReports.Parameters.ParameterInfo = myParam
                Dim edit = New DevExpress.XtraEditors.CheckEdit
                edit.Text = My.Resources.ControllerStrings.MetStatusReservering
                cb.Editor = edit
            End If

            ' Ingechecked is added by the attendance case in SetParameters, so this branch matches
            ' only there.
            If myParam.Parameter.Name = "Ingechecked" Then
                Dim cb As DevExpress.XtraReports.Parameters.ParameterInfo = myParam
                Dim edit = New DevExpress.XtraEditors.CheckEdit
                edit.Text = "Alleen ingechecked"
                cb.Editor = edit
            End If

        Next
    End Sub

    ''' <summary>
    ''' Runs when the user submits the panel. It first applies the two display flags, then fetches
    ''' rows and sets DataSource. Parameter values arrive as Object and are converted implicitly to
    ''' Boolean here and to the controller argument types below, strictly in positional order.
    ''' </summary>
    Private Sub ReserveringenLijst_ParametersRequestSubmit(sender As Object, e As DevExpress.XtraReports.Parameters.ParametersRequestEventArgs) Handles Me.ParametersRequestSubmit
        'Toon kostenregels
        Dim kostenregels As Boolean = e.ParametersInformation(e.ParametersInformation.Count - 1).Parameter.Value
        ' The last parameter is Details, so the cost-line band is shown only when that box is
        ' checked.
        DetailReport.Visible = kostenregels

        'Toon klanten 
        Dim reizigers As Boolean = e.ParametersInformation(e.ParametersInformation.Count - 2).Parameter.Value
        ' The second-to-last parameter is Reizigers, which controls the traveller detail band
        ' independently of the cost lines.
        DetailReportReizigers.Visible = reizigers

        'Bepaal reserveringslijst afh v type
        Select Case _lijst
            ' Each controller result is wrapped in ReserveringlijstPlaceholder before binding.
            ' Here indices 0 to 2 are DatumVanaf, DatumTotEnMet and Inclusiefstatusreservering.
            Case ReserveringLijstType.AankomstlijstKlanten
                Me.DataSource = New ReserveringlijstPlaceholder(ReserveringLijstController.GetLijstAankomendeKlanten(e.ParametersInformation(0).Parameter.Value, e.ParametersInformation(1).Parameter.Value, e.ParametersInformation(2).Parameter.Value))
            ' Same index layout as the arrival list, so the two date bounds and the status flag
            ' are passed in that order.
            Case ReserveringLijstType.VertreklijstKlanten
                Me.DataSource = New ReserveringlijstPlaceholder(ReserveringLijstController.GetLijstVertrekkendeKlantenDezeWeek(e.ParametersInformation(0).Parameter.Value, e.ParametersInformation(1).Parameter.Value, e.ParametersInformation(2).Parameter.Value))
            ' Indices 0 to 2 here are Datum, Inclusiefstatusreservering and Ingechecked, matching
            ' the attendance case of SetParameters.
            Case ReserveringLijstType.Aanwezigheidslijst
                Me.DataSource = New ReserveringlijstPlaceholder(ReserveringLijstController.GetAanwezigheidsLijst(e.ParametersInformation(0).Parameter.Value, e.ParametersInformation(1).Parameter.Value, e.ParametersInformation(2).Parameter.Value))
            ' Only indices 0 and 1, DatumVanaf and DatumTotEnMet, because this type has no other
            ' filters.
            Case ReserveringLijstType.AlleReserveringen
                Me.DataSource = New ReserveringlijstPlaceholder(ReserveringLijstController.FetchAllReserveringen(e.ParametersInformation(0).Parameter.Value, e.ParametersInformation(1).Parameter.Value))
            ' Indices 0 to 3 are NrVanaf, NrTotEnMet, DatumVanaf and DatumTotEnMet; the remaining
            ' cases use the same layout.
            Case ReserveringLijstType.ReserveringenOpenstaand
                Me.DataSource = New ReserveringlijstPlaceholder(ReserveringLijstController.ReserveringenOpenstaand(e.ParametersInformation(0).Parameter.Value, e.ParametersInformation(1).Parameter.Value, e.ParametersInformation(2).Parameter.Value, e.ParametersInformation(3).Parameter.Value))
            ' SetParameters handles this type together with ReserveringenZonderBetaling, but here
            ' each calls its own controller method, so they are separate cases.
            Case ReserveringLijstType.OpenstaandMetBetaling
                Me.DataSource = New ReserveringlijstPlaceholder(ReserveringLijstController.ReserveringenMetAlleenAanbetaling(e.ParametersInformation(0).Parameter.Value, e.ParametersInformation(1).Parameter.Value, e.ParametersInformation(2).Parameter.Value, e.ParametersInformation(3).Parameter.Value))
            Case ReserveringLijstType.ReserveringenZonderBetaling
                Me.DataSource = New ReserveringlijstPlaceholder(ReserveringLijstController.ReserveringenZonderBetaling(e.ParametersInformation(0).Parameter.Value, e.ParametersInformation(1).Parameter.Value, e.ParametersInformation(2).Parameter.Value, e.ParametersInformation(3).Parameter.Value))
            Case ReserveringLijstType.NietGefactureerd
                Me.DataSource = New ReserveringlijstPlaceholder(ReserveringLijstController.ReserveringenNietGefactureerd(e.ParametersInformation(0).Parameter.Value, e.ParametersInformation(1).Parameter.Value, e.ParametersInformation(2).Parameter.Value, e.ParametersInformation(3).Parameter.Value))
            ' Shares its parameter layout with NietGefactureerd but is answered by
            ' ReserveringenVerstrekenBetalingsTermijn.
            Case ReserveringLijstType.ReserveringenVervallenAanbetaling
                Me.DataSource = New ReserveringlijstPlaceholder(ReserveringLijstController.ReserveringenVerstrekenBetalingsTermijn(e.ParametersInformation(0).Parameter.Value, e.ParametersInformation(1).Parameter.Value, e.ParametersInformation(2).Parameter.Value, e.ParametersInformation(3).Parameter.Value))
        End Select
    End Sub

End Class
End Namespace
