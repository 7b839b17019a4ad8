' Builds a DevExpress reservation list report whose parameters, header, visible sections and data
' all depend on the list type held in _lijst. Construction runs InitializeComponent, sets the
' column labels from resource strings, and then calls SetParameters. SetParameters replaces the
' parameter collection with the set that list type needs and always ends with the same three
' shared parameters. Before the parameter panel opens, ParametersRequestBeforeShow swaps in check
' boxes and a date-time editor, partly by position, so it depends on that ending order. When data
' is demanded, the parameter values are read, a reservation scope is opened and the controller
' query for the list type fills a ReserveringlijstPlaceholder, from which the cost subreport later
' takes its totals.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Shared
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI

''' <summary>
''' One report class serves every reservation list type. The type is fixed at construction and
''' decides the parameters, the header, the query and the visible sections.
''' </summary>
Public Class ReserveringenLijstMetMemo
    Inherits GarrofenReport
    Implements ISetReportParameters
    ''' <summary>
    ''' List type that selects the parameter set and header in SetParameters and the controller
    ''' query in the data handler. It must be assigned before Initialize runs, because SetParameters
    ''' branches on it.
    ''' </summary>
    Protected _lijst As ReserveringLijstType
    ''' <summary>
    ''' Supplies one report query per list type and the reservation scope that is opened around data
    ''' loading.
    ''' </summary>
    Private _reportController As IReportController
    ''' <summary>
    ''' Turns a controller report result into the ReserveringlijstPlaceholder that becomes the
    ''' report's DataSource.
    ''' </summary>
    Private _reserveringlijstPlaceholderHelper As IReserveringlijstPlaceholderHelper
    ''' <summary>
    ''' Holds the value of the withDeleted parameter, captured by SetParameters before it clears the
    ''' collection. It stays False when that parameter was absent, and only the AlleReserveringen
    ''' query receives it.
    ''' </summary>
    Private _deleted As Boolean

    ''' <summary>
    ''' Resolves both services from AppDependencyResolver but does not call Initialize. The label
    ''' texts, the parameter set and the header are therefore not set up by this constructor, and
    ''' _lijst keeps its default enum value.
    ''' </summary>
    Public Sub New()
        _reportController = AppDependencyResolver.Current.GetService(Of IReportController)()
        _reserveringlijstPlaceholderHelper = AppDependencyResolver.Current.GetService(Of IReserveringlijstPlaceholderHelper)()
    End Sub

    ''' <summary>
    ''' Main constructor. The fields, _lijst included, are assigned before Initialize, because
    ''' Initialize ends in SetParameters, which branches on _lijst and would otherwise see the
    ''' enum's default value.
    ''' </summary>
    Public Sub New(lijst As ReserveringLijstType,
                    reportController As IReportController,
                    reserveringlijstPlaceholderHelper As IReserveringlijstPlaceholderHelper)
        MyBase.New

        _reserveringlijstPlaceholderHelper = reserveringlijstPlaceholderHelper
        _reportController = reportController
        _lijst = lijst
        Initialize()
    End Sub

    ''' <summary>
    ''' Creates the designer controls, replaces the label captions with localized resource strings,
    ''' then builds the parameters. InitializeComponent must come first because every later line
    ''' touches the XrLabel fields and lblHeader that it creates.
    ''' </summary>
    Protected Sub Initialize()
        InitializeComponent

        XrLabel18.Text = My.Resources.ControllerStrings.Openstaand
        XrLabel14.Text = My.Resources.ControllerStrings.Aankomst
        XrLabel15.Text = My.Resources.ControllerStrings.Vertrek
        XrLabel11.Text = My.Resources.ControllerStrings.AccommodatieS

        XrLabel12.Text = My.Resources.ControllerStrings.Contactpersoon
        XrLabel5.Text = My.Resources.ControllerStrings.Telefoon

        XrLabel9.Text = My.Resources.ControllerStrings.ExtraKosten
        ' From here on the captions come from the Dto ResourceStrings set instead of
        ' ControllerStrings.
        XrLabel13.Text = Garrofen.Dto.Resources.ResourceStrings.Amount
        XrLabel17.Text = Garrofen.Dto.Resources.ResourceStrings.Nights

        XrLabel21.Text = Garrofen.Dto.Resources.ResourceStrings.Naam
        XrLabel22.Text = Garrofen.Dto.Resources.ResourceStrings.BirthYear
        XrLabel23.Text = Garrofen.Dto.Resources.ResourceStrings.Age

        XrLabel31.Text = Garrofen.Dto.Resources.ResourceStrings.Totals
        XrLabel1.Text = Garrofen.Dto.Resources.ResourceStrings.AmountOfGuests

        XrLabel7.Text = Garrofen.Dto.Resources.ResourceStrings.Reference

        ' Runs last so that the parameter collection is built for the _lijst value the constructor
        ' already set.
        SetParameters()

    End Sub

    ''' <summary>
    ''' Rebuilds the whole parameter collection for _lijst and sets the header text. Each listed
    ''' branch adds its own parameters and ends with Details; three shared parameters are then
    ''' appended in a fixed order: PerPagina, AlleenOptioneleKosten, aangepastvanaf.
    ''' ParametersRequestBeforeShow picks two editors by counting back from the end, so that order,
    ''' and Details being added last in each branch, must be kept when parameters are added or
    ''' moved.
    ''' </summary>
    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        ' Reset first so that a missing withDeleted parameter yields False rather than a value
        ' left over from an earlier call.
        _deleted = False
        ' withDeleted is read here because the Clear below removes it, after which its value
        ' survives only in _deleted. The check covers a collection that holds no parameter of that
        ' name.
        If Not Me.Parameters("withDeleted") Is Nothing Then
            _deleted = CType(Me.Parameters.Item("withDeleted").Value, Boolean)
        End If
        ' Removes every existing parameter, designer-defined ones included, so only the set added
        ' below exists when the panel is shown and when data is demanded.
        Me.Parameters.Clear()

        ' Each branch defines the filters its controller query reads in the data handler.
        ' Parameters a branch does not define are read there as Nothing and fall back to default
        ' values.
        Select Case _lijst
            ' Arrivals: a date range from today through today plus seven days, with
            ' Inclusiefstatusreservering off and both travellers and cost lines shown by default.
            ' Both ends use .Date, so when the report is opened at 15:30 DatumVanaf is today at
            ' 00:00 and DatumTotEnMet is midnight seven days later.
            Case ReserveringLijstType.AankomstlijstKlanten
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.Vanaf, _
                                .Name = "DatumVanaf", .Type = GetType(Date), _
                                .Value = Date.Now.Date, _
                                .Visible = True _
                                } _
                            )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.TotEnMet, _
                                .Name = "DatumTotEnMet", .Type = GetType(Date), _
                                .Value = Date.Now.AddDays(7).Date, _
                                .Visible = True _
                                } _
                            )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.MetStatusReservering, _
                                .Name = "Inclusiefstatusreservering", .Type = GetType(Boolean), _
                                .Value = False, _
                                .Visible = True _
                                } _
                           )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.ToonReizigers, _
                                .Name = "Reizigers", .Type = GetType(Boolean), _
                                .Value = True, _
                                .Visible = True _
                                } _
                           )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.ToonKostenregels, _
                                .Name = "Details", .Type = GetType(Boolean), _
                                .Value = True, _
                                .Visible = True _
                                } _
                           )
                ' The header is set inside each branch, so the report title comes from the branch
                ' that was chosen.
                lblHeader.Text = My.Resources.ControllerStrings.AankomstlijstKlanten

            ' Departures use the same five parameters and defaults as arrivals. Only the header
            ' and the controller query in the data handler differ.
            Case ReserveringLijstType.VertreklijstKlanten
                Me.Parameters.Add( _
                          New Parameters.Parameter() With _
                              { _
                              .Description = My.Resources.ControllerStrings.Vanaf, _
                              .Name = "DatumVanaf", .Type = GetType(Date), _
                              .Value = Date.Now.Date, _
                              .Visible = True _
                              } _
                          )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.TotEnMet, _
                                .Name = "DatumTotEnMet", .Type = GetType(Date), _
                                .Value = Date.Now.AddDays(7).Date, _
                                .Visible = True _
                                } _
                            )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.MetStatusReservering, _
                                .Name = "Inclusiefstatusreservering", .Type = GetType(Boolean), _
                                .Value = False, _
                                .Visible = True _
                                } _
                           )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.ToonReizigers, _
                                .Name = "Reizigers", .Type = GetType(Boolean), _
                                .Value = True, _
                                .Visible = True _
                                } _
                           )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.ToonKostenregels, _
                                .Name = "Details", .Type = GetType(Boolean), _
                                .Value = True, _
                                .Visible = True _
                                } _
                           )
                lblHeader.Text = My.Resources.ControllerStrings.VertreklijstKlanten


            ' Presence list: a single Datum instead of a range, plus Ingechecked. Unlike arrivals
            ' and departures, Details defaults to False here, so the cost lines and the cost
            ' subreport start hidden.
            Case ReserveringLijstType.Aanwezigheidslijst
                Me.Parameters.Add( _
                          New Parameters.Parameter() With _
                              { _
                              .Description = My.Resources.ControllerStrings.AanwezigOp, _
                              .Name = "Datum", .Type = GetType(Date), .Value = Date.Now.Date, _
                              .Visible = True _
                              } _
                          )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.MetStatusReservering, _
                                .Name = "Inclusiefstatusreservering", .Type = GetType(Boolean), _
                                 .Value = False, _
                                .Visible = True _
                                } _
                            )
                ' Ingechecked uses a literal description instead of a resource string, so its
                ' label is not localized.
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = "Ingechecked", _
                                .Name = "Ingechecked", .Type = GetType(Boolean), _
                                .Value = False, _
                                .Visible = True _
                                } _
                            )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.ToonReizigers, _
                                .Name = "Reizigers", .Type = GetType(Boolean), _
                                .Value = True, _
                                .Visible = True _
                                } _
                           )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.ToonKostenregels, _
                               .Name = "Details", .Type = GetType(Boolean), _
                               .Value = False, _
                               .Visible = True _
                               } _
                          )
                lblHeader.Text = My.Resources.ControllerStrings.Aanwezigheidslijst

            ' All reservations: three separate date ranges (arrival, departure and booking), all
            ' passed to GetAlleReserveringenReport. Travellers and cost lines default to off in
            ' this branch.
            Case ReserveringLijstType.AlleReserveringen
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.AankomstVanaf, _
                                .Name = "DatumVanaf", .Type = GetType(Date), _
                                .Value = Date.Now.Date, _
                                .Visible = True _
                                } _
                            )
                ' AddMonths keeps the day of the month where it can and clamps it otherwise, so
                ' starting from the 31st into a 30-day month gives the 30th. .Date then sets the
                ' time to midnight.
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.AankomstTotEnMet, _
                                .Name = "DatumTotEnMet", .Type = GetType(Date), _
                                .Value = Date.Now.AddMonths(1).Date, _
                                .Visible = True _
                                } _
                            )
                ' The departure and booking ranges default very wide: a fixed early lower bound,
                ' and an upper bound built from 1 January of the current year plus five years. If
                ' today falls in year Y, VertrekTotEnMet defaults to 1 January of Y+5.
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = "Vertek vanaf", _
                                .Name = "VertrekVanaf", .Type = GetType(Date), _
                                .Value = New Date(2000, 1, 1), _
                                .Visible = True _
                                } _
                            )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = "Vertrek tot en met", _
                                .Name = "VertrekTotEnMet", .Type = GetType(Date), _
                                .Value = (New Date(Date.Now.Year, 1, 1)).AddYears(5), _
                                .Visible = True _
                                } _
                            )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = "Boekdatum vanaf", _
                               .Name = "BoekVanaf", .Type = GetType(Date), _
                               .Value = New Date(2000, 1, 1), _
                               .Visible = True _
                               } _
                           )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = "Boekdatum tot en met", _
                                .Name = "BoekTotEnMet", .Type = GetType(Date), _
                                .Value = (New Date(Date.Now.Year, 1, 1)).AddYears(5), _
                                .Visible = True _
                                } _
                            )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.ToonReizigers, _
                               .Name = "Reizigers", .Type = GetType(Boolean), _
                               .Value = False, _
                               .Visible = True _
                               } _
                          )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.ToonKostenregels, _
                               .Name = "Details", .Type = GetType(Boolean), _
                               .Value = False, _
                               .Visible = True _
                               } _
                          )
                lblHeader.Text = My.Resources.ControllerStrings.AlleReserveringen
            ' Open reservations: a reservation number range plus an arrival range. The number
            ' range defaults to 1 through 99999999, and travellers and cost lines default to off.
            Case ReserveringLijstType.ReserveringenOpenstaand
                Me.Parameters.Add( _
                          New Parameters.Parameter() With _
                              { _
                              .Description = My.Resources.ControllerStrings.NrVanaf, _
                              .Name = "NrVanaf", .Type = GetType(Integer), _
                              .Value = 1, _
                              .Visible = True _
                              } _
                          )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.NrTotEnMet, _
                                .Name = "NrTotEnMet", .Type = GetType(Integer), _
                                .Value = 99999999, _
                                .Visible = True _
                                } _
                           )
                ' The year is derived from today: in year Y, DatumVanaf defaults to 1 January of
                ' Y-1 and DatumTotEnMet to 31 December of Y+1, three full calendar years.
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.AankomstVanaf, _
                                .Name = "DatumVanaf", .Type = GetType(Date), _
                                .Value = New Date((Date.Now.Date).Year - 1, 1, 1), _
                                .Visible = True _
                                } _
                           )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                 .Description = My.Resources.ControllerStrings.AankomstTotEnMet, _
                                 .Name = "DatumTotEnMet", .Type = GetType(Date), _
                                 .Value = New Date((Date.Now.Date).Year + 1, 12, 31), _
                                 .Visible = True _
                                 } _
                             )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.ToonReizigers, _
                               .Name = "Reizigers", .Type = GetType(Boolean), _
                               .Value = False, _
                               .Visible = True _
                               } _
                          )

                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.ToonKostenregels, _
                               .Name = "Details", .Type = GetType(Boolean), _
                               .Value = False, _
                               .Visible = True _
                               } _
                          )

                lblHeader.Text = My.Resources.ControllerStrings.OpenstaandeReserveringen

            ' Same parameters and defaults as ReserveringenOpenstaand. Only the header text
            ' differs.
            Case ReserveringLijstType.OpenstaandMetBetaling

                Me.Parameters.Add( _
                         New Parameters.Parameter() With _
                             { _
                             .Description = My.Resources.ControllerStrings.NrVanaf, _
                             .Name = "NrVanaf", .Type = GetType(Integer), _
                             .Value = 1, _
                             .Visible = True _
                             } _
                         )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.NrTotEnMet, _
                               .Name = "NrTotEnMet", .Type = GetType(Integer), _
                               .Value = 99999999, _
                               .Visible = True _
                               } _
                          )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.AankomstVanaf, _
                               .Name = "DatumVanaf", .Type = GetType(Date), _
                               .Value = New Date((Date.Now.Date).Year - 1, 1, 1), _
                               .Visible = True _
                               } _
                          )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                 .Description = My.Resources.ControllerStrings.AankomstTotEnMet, _
                                 .Name = "DatumTotEnMet", .Type = GetType(Date), _
                                 .Value = New Date((Date.Now.Date).Year + 1, 12, 31), _
                                 .Visible = True _
                                 } _
                            )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.ToonReizigers, _
                               .Name = "Reizigers", .Type = GetType(Boolean), _
                               .Value = False, _
                               .Visible = True _
                               } _
                         )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.ToonKostenregels, _
                               .Name = "Details", .Type = GetType(Boolean), _
                               .Value = False, _
                               .Visible = True _
                               } _
                         )
                lblHeader.Text = My.Resources.ControllerStrings.OpenstaandMetAanbetaling

            ' Same parameter set and defaults as the other open-reservation branches, with its own
            ' header.
            Case ReserveringLijstType.ReserveringenZonderBetaling

                Me.Parameters.Add( _
                          New Parameters.Parameter() With _
                              { _
                              .Description = My.Resources.ControllerStrings.NrVanaf, _
                              .Name = "NrVanaf", .Type = GetType(Integer), _
                              .Value = 1, _
                              .Visible = True _
                              } _
                          )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.NrTotEnMet, _
                                .Name = "NrTotEnMet", .Type = GetType(Integer), _
                                .Value = 99999999, _
                                .Visible = True _
                                } _
                           )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.AankomstVanaf, _
                                .Name = "DatumVanaf", .Type = GetType(Date), _
                                .Value = New Date((Date.Now.Date).Year - 1, 1, 1), _
                                .Visible = True _
                                } _
                           )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                 .Description = My.Resources.ControllerStrings.AankomstTotEnMet, _
                                 .Name = "DatumTotEnMet", .Type = GetType(Date), _
                                 .Value = New Date((Date.Now.Date).Year + 1, 12, 31), _
                                 .Visible = True _
                                 } _
                             )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.ToonReizigers, _
                               .Name = "Reizigers", .Type = GetType(Boolean), _
                               .Value = False, _
                               .Visible = True _
                               } _
                          )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.ToonKostenregels, _
                               .Name = "Details", .Type = GetType(Boolean), _
                               .Value = False, _
                               .Visible = True _
                               } _
                          )

                lblHeader.Text = My.Resources.ControllerStrings.OpenstaandZonderAanbetaling

            ' Same parameter set again. The header here is a literal Dutch string, not a resource.
            Case ReserveringLijstType.ReserveringenVervallenAanbetaling

                Me.Parameters.Add( _
                          New Parameters.Parameter() With _
                              { _
                              .Description = My.Resources.ControllerStrings.NrVanaf, _
                              .Name = "NrVanaf", .Type = GetType(Integer), _
                              .Value = 1, _
                              .Visible = True _
                              } _
                          )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.NrTotEnMet, _
                                .Name = "NrTotEnMet", .Type = GetType(Integer), _
                                .Value = 99999999, _
                                .Visible = True _
                                } _
                           )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.AankomstVanaf, _
                                .Name = "DatumVanaf", .Type = GetType(Date), _
                                .Value = New Date((Date.Now.Date).Year - 1, 1, 1), _
                                .Visible = True _
                                } _
                           )
                Me.Parameters.Add( _
                             New Parameters.Parameter() With _
                                 { _
                                  .Description = My.Resources.ControllerStrings.AankomstTotEnMet, _
                                  .Name = "DatumTotEnMet", .Type = GetType(Date), _
                                  .Value = New Date((Date.Now.Date).Year + 1, 12, 31), _
                                  .Visible = True _
                                  } _
                             )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.ToonReizigers, _
                               .Name = "Reizigers", .Type = GetType(Boolean), _
                               .Value = False, _
                               .Visible = True _
                               } _
                          )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.ToonKostenregels, _
                               .Name = "Details", .Type = GetType(Boolean), _
                               .Value = False, _
                               .Visible = True _
                               } _
                          )
                lblHeader.Text = "Vervallen aanbetaling"

            ' Same number and arrival ranges as the open-reservation branches, with a header for
            ' invoices.
            Case ReserveringLijstType.NietGefactureerd
                Me.Parameters.Add( _
                          New Parameters.Parameter() With _
                              { _
                              .Description = My.Resources.ControllerStrings.NrVanaf, _
                              .Name = "NrVanaf", .Type = GetType(Integer), _
                              .Value = 1, _
                              .Visible = True _
                              } _
                          )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.NrTotEnMet, _
                                .Name = "NrTotEnMet", .Type = GetType(Integer), _
                                .Value = 99999999, _
                                .Visible = True _
                                } _
                           )
                Me.Parameters.Add( _
                            New Parameters.Parameter() With _
                                { _
                                .Description = My.Resources.ControllerStrings.AankomstVanaf, _
                                .Name = "DatumVanaf", .Type = GetType(Date), _
                                .Value = New Date((Date.Now.Date).Year - 1, 1, 1), _
                                .Visible = True _
                                } _
                           )
                Me.Parameters.Add( _
                             New Parameters.Parameter() With _
                                 { _
                                  .Description = My.Resources.ControllerStrings.AankomstTotEnMet, _
                                  .Name = "DatumTotEnMet", .Type = GetType(Date), _
                                  .Value = New Date((Date.Now.Date).Year + 1, 12, 31), _
                                  .Visible = True _
                                  } _
                             )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.ToonReizigers, _
                               .Name = "Reizigers", .Type = GetType(Boolean), _
                               .Value = False, _
                               .Visible = True _
                               } _
                          )
                Me.Parameters.Add( _
                           New Parameters.Parameter() With _
                               { _
                               .Description = My.Resources.ControllerStrings.ToonKostenregels, _
                               .Name = "Details", .Type = GetType(Boolean), _
                               .Value = False, _
                               .Visible = True _
                               } _
                          )
                lblHeader.Text = My.Resources.ControllerStrings.NietGefactureerdeReserveringen

        End Select

        ' The three shared parameters are appended after the Select, so whatever the list type
        ' they are the last three in the collection, in this order. The positional editor lookups
        ' in ParametersRequestBeforeShow rely on that.
        Me.Parameters.Add( _
                    New Parameters.Parameter() With _
                        { _
                        .Description = My.Resources.ControllerStrings.AccommodatiePerPagina, _
                        .Name = "PerPagina", .Type = GetType(Boolean), _
                        .Value = False, _
                        .Visible = True _
                        } _
                    )


        ' Defaults to True. The data handler passes its value to each of the four controller
        ' queries it calls, and XrSubreport1_BeforePrint passes it to KostenTotalen.
        Me.Parameters.Add( _
                    New Parameters.Parameter() With _
                        { _
                        .Description = My.Resources.ControllerStrings.AlleenOptioneleKosten, _
                        .Name = "AlleenOptioneleKosten", .Type = GetType(Boolean), _
                        .Value = True, _
                        .Visible = True _
                        } _
                    )

        ' Nullable date that may be left empty. AllowNull and a Nothing default let the panel
        ' submit no value, and the data handler passes that to the queries as a Date? without
        ' change.
        Me.Parameters.Add( _
                    New Parameters.Parameter() With _
                        { _
                        .Description = "Aangepast vanaf", _
                        .Name = "aangepastvanaf", .Type = GetType(Date?), _
                        .AllowNull = True, _
                        .Value = Nothing, _
                        .Visible = True _
                        } _
                    )
    End Sub

    ''' <summary>
    ''' Runs before the parameter panel is built and replaces the default editors. Boolean
    ''' parameters get a CheckEdit with empty Text, so the box shows no caption of its own next to
    ''' the parameter description. aangepastvanaf gets a date editor that can also edit the time.
    ''' </summary>
    Private Sub ReserveringenLijst_ParametersRequestBeforeShow(sender As Object, e As Parameters.ParametersRequestEventArgs) _
        Handles Me.ParametersRequestBeforeShow

        ' Adjust parameter editors if necessary.

        With e.ParametersInformation(e.ParametersInformation.Count() - 3)

            ' Count - 3 is PerPagina, because SetParameters always appends PerPagina,
            ' AlleenOptioneleKosten and aangepastvanaf last, and every parameter is visible. With
            ' the eight arrival parameters, and assuming the information list follows collection
            ' order, index 5 is PerPagina.
            .Editor = New DevExpress.XtraEditors.CheckEdit With {.Text = ""}
        End With

        With e.ParametersInformation(e.ParametersInformation.Count() - 4)

            ' Count - 4 is the parameter added just before the shared three, which is Details in
            ' each branch of SetParameters. With the eight arrival parameters that is index 4.
            .Editor = New DevExpress.XtraEditors.CheckEdit With {.Text = ""}
        End With
        ' Name-based matches follow. PerPagina is matched again here, so the positional editor set
        ' above is replaced by an equivalent one.
        For Each parameterInfo As Parameters.ParameterInfo In e.ParametersInformation

            ' These editors are set only for names the current branch defined. A list type without
            ' Inclusiefstatusreservering or Ingechecked simply never matches.
            If parameterInfo.Parameter.Name = "Inclusiefstatusreservering" Then

                parameterInfo.Editor = New DevExpress.XtraEditors.CheckEdit With {.Text = ""}

            End If

            If parameterInfo.Parameter.Name = "PerPagina" Then

                parameterInfo.Editor = New DevExpress.XtraEditors.CheckEdit With {.Text = ""}


            End If

            If parameterInfo.Parameter.Name = "AlleenOptioneleKosten" Then

                parameterInfo.Editor = New DevExpress.XtraEditors.CheckEdit With {.Text = ""}

            End If

            If parameterInfo.Parameter.Name = "Ingechecked" Then

                parameterInfo.Editor = New DevExpress.XtraEditors.CheckEdit With {.Text = ""}

            End If

            If parameterInfo.Parameter.Name = "aangepastvanaf" Then
                ' reports don't render time because of bug in DX, this would have being the way to do it
                Dim dateEdit As New DevExpress.XtraEditors.DateEdit()
                ' Lets the calendar dropdown edit the time part as well as the date.
                dateEdit.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.True

                ' "G" is the .NET general date/time pattern, short date plus long time in the
                ' current culture. It is used for display, editing and the mask alike, so typed
                ' values and shown values have the same shape.
                dateEdit.Properties.DisplayFormat.FormatString = "G"
                dateEdit.Properties.EditFormat.FormatString = "G"
                dateEdit.Properties.Mask.EditMask = "G"

                parameterInfo.Editor = dateEdit
            End If

        Next

    End Sub

    ''' <summary>
    ''' Fills the cost subreport just before it prints, using the placeholder that the data handler
    ''' set as DataSource. KostenTotalen receives the same AlleenOptioneleKosten value the
    ''' controller query got.
    ''' </summary>
    Private Sub XrSubreport1_BeforePrint(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles XrSubreport1.BeforePrint
        ' If the parameter is absent, ?. yields Nothing and CType turns that into False.
        Dim alleenOptioneleKosten = CType(Me.Parameters("AlleenOptioneleKosten")?.Value, Boolean)

        CType(Me.XrSubreport1.ReportSource, XtraReport).DataSource = CType(Me.DataSource, Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder).KostenTotalen(alleenOptioneleKosten)


    End Sub

    ''' <summary>
    ''' Loads the data when the report is generated. Values are read by parameter name, and ?. turns
    ''' a parameter the current list type lacks into Nothing. Nothing converts to False for Boolean
    ''' and to the default Date for Date, so only the parameters the branch defined carry chosen
    ''' values.
    ''' </summary>
    Private Sub ReserveringenLijstMetMemo_DataSourceDemanded(sender As Object, e As System.EventArgs) _
        Handles Me.DataSourceDemanded
        ' Details is read without ?., relying on each branch of SetParameters adding it.
        Dim perDetail As Boolean = Me.Parameters("Details").Value
        Dim alleenOptioneleKosten = CType(Me.Parameters("AlleenOptioneleKosten")?.Value, Boolean)
        Dim reizigers = CType(Me.Parameters("Reizigers")?.Value, Boolean)
        Dim datumVanaf As Date = Me.Parameters("DatumVanaf")?.Value
        Dim datumTotEnMet As Date = Me.Parameters("DatumTotEnMet")?.Value
        Dim inclusiefStatusReservering As Boolean = Me.Parameters("Inclusiefstatusreservering")?.Value
        Dim datum As Date = Me.Parameters("Datum")?.Value

        Dim ingechecked As Boolean = Me.Parameters("Ingechecked")?.Value
        ' Kept nullable so that an empty aangepastvanaf reaches the queries as Nothing rather than
        ' as a default date.
        Dim aangepastVanaf As Date? = Me.Parameters("aangepastvanaf")?.Value

        ' Only the AlleReserveringen branch defines these four parameters. For other list types
        ' they hold the default Date and are not passed to any query.
        Dim vertrekVanaf As Date = Me.Parameters("VertrekVanaf")?.Value
        Dim vertrekTotEnMet As Date = Me.Parameters("VertrekTotEnMet")?.Value
        Dim boekVanaf As Date = Me.Parameters("BoekVanaf")?.Value
        Dim boekTotEnMet As Date = Me.Parameters("BoekTotEnMet")?.Value


        ' NOTE: Gekozen om de data short-term op te halen, om te voorkomen dat er veel memory wordt gebruikt.

        Dim reserveringScope = _reportController.BeginReserveringScope()

        ' Section visibility is set from the parameters before loading. DetailReport and
        ' XrSubreport1 follow Details, and DetailReportReizigers follows Reizigers. DetailReport
        ' can still be hidden further down when the result is empty.
        Me.DetailReport.Visible = perDetail
        Me.XrSubreport1.Visible = perDetail
        Me.DetailReportReizigers.Visible = reizigers

        ' For the first four list types, the matching controller query gets the filters that
        ' branch needs. The helper wraps the result in a new placeholder, which becomes DataSource
        ' and is what XrSubreport1_BeforePrint later casts back.
        Select Case _lijst
            Case ReserveringLijstType.AankomstlijstKlanten
                ' Arrivals pass the date range, the status flag, the optional-cost flag and
                ' aangepastVanaf.
                Me.DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder,
                    _reportController.GetAankomendeKlantenReport(datumVanaf, datumTotEnMet, inclusiefStatusReservering,
                    alleenOptioneleKosten, aangepastVanaf))

            ' Departures take the same argument list as arrivals, against the departure query.
            Case ReserveringLijstType.VertreklijstKlanten
                Me.DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder,
                    _reportController.GetVertrekkendeKlantenReport(datumVanaf, datumTotEnMet, inclusiefStatusReservering, alleenOptioneleKosten,
                    aangepastVanaf))

            ' The presence list passes the single Datum and Ingechecked instead of a date range.
            Case ReserveringLijstType.Aanwezigheidslijst
                Me.DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder,
                    _reportController.GetAanwezigheidslijstReport(datum, inclusiefStatusReservering, ingechecked, alleenOptioneleKosten,
                    aangepastVanaf))

            ' This is the only query that receives _deleted (captured from withDeleted in
            ' SetParameters) and the departure and booking ranges, after the arrival range and
            ' aangepastVanaf.
            Case ReserveringLijstType.AlleReserveringen
                Me.DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder,
                    _reportController.GetAlleReserveringenReport(datumVanaf, datumTotEnMet, alleenOptioneleKosten, _deleted,
                    aangepastVanaf, vertrekVanaf, vertrekTotEnMet, boekVanaf, boekTotEnMet))

            Case ReserveringLijstType.ReserveringenOpenstaand

            Case ReserveringLijstType.OpenstaandMetBetaling

            Case ReserveringLijstType.ReserveringenZonderBetaling

            Case ReserveringLijstType.NietGefactureerd

            Case ReserveringLijstType.ReserveringenVervallen

            Case ReserveringLijstType.ReserveringenVervallenAanbetaling

            Case ReserveringLijstType.ReserveringenVervallenRestbetaling

        End Select

        ' DataSource is converted back to the placeholder type so that its Count can be checked
        ' below.
        Dim reserveringResultaat As Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder = Me.DataSource

        ' With zero reservations the detail band is hidden even when Details was on, so an empty
        ' result prints without it.
        If reserveringResultaat.Count = 0 Then

            Me.DetailReport.Visible = False

        End If

        ' The scope is closed only after the placeholder has been loaded and counted, so it stays
        ' open for the whole load.
        reserveringScope.Dispose()

    End Sub

End Class
