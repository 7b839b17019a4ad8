' Turns one Reservering entity into a flat, report-ready object, filled by LoadReservering. The
' constructors differ only in how they get the settings, customer and bookkeeping controllers and
' whether a unit of work is supplied. LoadReservering copies scalar fields and converts RTF memos
' to plain text. It then builds the line, traveller, payment and discount lists from the entity's
' collections and works out deposit, remainder and payment URLs. Finally it can load the source
' reservation and its history as nested placeholders. Many lookups sit in empty catch blocks, so a
' failed lookup leaves that property at its default instead of stopping the load.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models.Reports
Imports System.Drawing
Imports Garrofen.Data.Context
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.Data.Filtering.Helpers
Imports DevExpress.XtraReports.Parameters
Imports Unity
Imports Z.EntityFramework.Extensions

Namespace Controllers
  ''' <summary>
  ''' All properties are plain get/set pairs with no validation; their values come from
  ''' LoadReservering or from a caller that uses the parameterless constructor and fills them by
  ''' hand.
  ''' </summary>
  Public Class ReserveringPlaceholder
    ''' <summary>
    ''' The five free fields are copied verbatim from the entity near the end of LoadReservering and
    ''' are not interpreted anywhere in this class.
    ''' </summary>
    Private _Vrijveld1 As String
    Private _Vrijveld2 As String
    Private _Vrijveld3 As String
    Private _Vrijveld4 As String
    Private _Vrijveld5 As String

    Private _GevondenVia As String
    Private _Contactpersoon As String
    Private _Adres As String
    Private _Postcode As String
    Private _Woonplaats As String
    ''' <summary>
    ''' Numeric value copied as-is from the entity's Land field; the traveller loop resolves each
    ''' traveller's own Land value through LandLijstController, not this one.
    ''' </summary>
    Private _Land As Integer?
    Private _TelefoonThuis As String
    Private _TelefoonMobiel As String
    Private _Email As String

    Private _IBAN As String
    Private _HousekeepingText As String
    Private _HousekeepingText2 As String
    Private _HousekeepingText3 As String
    Private _HousekeepingText4 As String
    Private _HousekeepingText5 As String
    ''' <summary>
    ''' Housekeeping amounts are copied straight from the entity's HouseKeeping1 to HouseKeeping5
    ''' and are not combined or checked here.
    ''' </summary>
    Private _Housekeeping1 As Decimal
    Private _Housekeeping2 As Decimal
    Private _Housekeeping3 As Decimal
    Private _Housekeeping4 As Decimal
    Private _Housekeeping5 As Decimal
    Private _Status As String

    Private _Bron As String
    Private _KlantportaalUrl As String

    Private _BetaalUrlAanbetaling As String

    Private _BetaalUrlRestbetaling As String

    Private _BetaalUrlOpenstaand As String

    Private _BetaalUrlOnArrival As String

    ''' <summary>
    ''' Copied from the entity's Kleur value without any conversion.
    ''' </summary>
    Private _Color As Integer?

    Private _ExternReserveringnummer As String

    Private _Touroperator As String

    Private _NoodNaam As String

    Private _NoodNummer As String

    Private _VerwerktInEindafrekening As Integer?

    Private _HcontrolPin As String
    Private _SecureUrl3D As String
    Private _ExpectedCheckinTijd As DateTime?
    Private _ExpectedCheckoutTijd As DateTime?

    Private _Ingechecked As Boolean

    Private _CheckinTijd As DateTime?

    Private _CheckoutTijd As DateTime?

    ''' <summary>
    ''' Arrangement and the two accommodation slots can be filled at several points in
    ''' LoadReservering; see the line loop for the order in which they are chosen.
    ''' </summary>
    Private _Arrangement As ArrangementPlaceHolder
    Private _EersteAccommodatie As AccommodatiePlaceholder
    Private _TweedeAccommodatie As AccommodatiePlaceholder

    Private _Betalingen As List(Of BetalingPlaceHolder)
    Private _Bronreservering As ReserveringPlaceholder
    Private _SubReserveringen As List(Of ReserveringPlaceholder)

    ''' <summary>
    ''' Only Kortingen is created here; every other list property stays Nothing until
    ''' LoadReservering runs or a caller assigns it.
    ''' </summary>
    Public Sub New()
      Kortingen = New List(Of KortingPlaceHolder)
    End Sub

    ''' <summary>
    ''' Resolves the three controllers from the Unity root container, uses them for one load, then
    ''' disposes them, so nothing outside this call shares their lifetime.
    ''' </summary>
    Public Sub New(reservering As Reservering, Optional loadBronReservering As Boolean = True)
      Kortingen = New List(Of KortingPlaceHolder)
      Dim instellingenController As ISettingsController = Container.RootContainer.Resolve(Of ISettingsController)()
      Dim customerController As ICustomerController = Container.RootContainer.Resolve(Of ICustomerController)()
      Dim paymentmethodsController As IBookkeepingController = Container.RootContainer.Resolve(Of IBookkeepingController)()
      ' Nothing is passed as the unit of work, so every lookup in LoadReservering takes the
      ' controller branch.
      LoadReservering(reservering, loadBronReservering, instellingenController, customerController, paymentmethodsController, Nothing)
      instellingenController.Dispose()
      instellingenController = Nothing
      customerController.Dispose()
      customerController = Nothing
      paymentmethodsController.Dispose()
      paymentmethodsController = Nothing
    End Sub

    ''' <summary>
    ''' The caller owns these controllers; they are used for the load and for nested placeholders
    ''' but are not disposed here.
    ''' </summary>
    Public Sub New(reservering As Reservering, instellingenController As ISettingsController, customerController As ICustomerController,
                   paymentmethodsController As IBookkeepingController, Optional loadBronReservering As Boolean = True)
      Kortingen = New List(Of KortingPlaceHolder)
      LoadReservering(reservering, loadBronReservering, instellingenController, customerController, paymentmethodsController, Nothing)
    End Sub

    ''' <summary>
    ''' With a unit of work, LoadReservering reads settings, customers and payment methods through
    ''' it. The three controllers are then only forwarded to the nested LoadReservering calls for
    ''' the source reservation and its history.
    ''' </summary>
    Public Sub New(reservering As Reservering, instellingenController As ISettingsController, customerController As ICustomerController, paymentmethodsController As IBookkeepingController,
                   unitOfWork As IUnitOfWork, Optional loadBronReservering As Boolean = True)
      Kortingen = New List(Of KortingPlaceHolder)
      LoadReservering(reservering, loadBronReservering, instellingenController, customerController, paymentmethodsController, unitOfWork)
    End Sub

    Public Property Vrijveld1() As String
      Get
        Return _Vrijveld1
      End Get
      Set(value As String)
        _Vrijveld1 = value
      End Set
    End Property

    Public Property Vrijveld2() As String
      Get
        Return _Vrijveld2
      End Get
      Set(value As String)
        _Vrijveld2 = value
      End Set
    End Property

    Public Property Vrijveld3() As String
      Get
        Return _Vrijveld3
      End Get
      Set(value As String)
        _Vrijveld3 = value
      End Set
    End Property

    Public Property Vrijveld4() As String
      Get
        Return _Vrijveld4
      End Get
      Set(value As String)
        _Vrijveld4 = value
      End Set
    End Property

    Public Property Vrijveld5() As String
      Get
        Return _Vrijveld5
      End Get
      Set(value As String)
        _Vrijveld5 = value
      End Set
    End Property

    Public Property GevondenVia() As String
      Get
        Return _GevondenVia
      End Get
      Set(value As String)
        _GevondenVia = value
      End Set
    End Property

    Public Property Contactpersoon() As String
      Get
        Return _Contactpersoon
      End Get
      Set(value As String)
        _Contactpersoon = value
      End Set
    End Property

    Public Property Adres() As String
      Get
        Return _Adres
      End Get
      Set(value As String)
        _Adres = value
      End Set
    End Property

    Public Property Postcode() As String
      Get
        Return _Postcode
      End Get
      Set(value As String)
        _Postcode = value
      End Set
    End Property

    Public Property Woonplaats() As String
      Get
        Return _Woonplaats
      End Get
      Set(value As String)
        _Woonplaats = value
      End Set
    End Property

    Public Property Land() As Integer?
      Get
        Return _Land
      End Get
      Set(value As Integer?)
        _Land = value
      End Set
    End Property

    Public Property TelefoonThuis() As String
      Get
        Return _TelefoonThuis
      End Get
      Set(value As String)
        _TelefoonThuis = value
      End Set
    End Property

    Public Property TelefoonMobiel() As String
      Get
        Return _TelefoonMobiel
      End Get
      Set(value As String)
        _TelefoonMobiel = value
      End Set
    End Property

    Public Property Email() As String
      Get
        Return _Email
      End Get
      Set(value As String)
        _Email = value
      End Set
    End Property

    Public Property IBAN() As String
      Get
        Return _IBAN
      End Get
      Set(value As String)
        _IBAN = value
      End Set
    End Property

    Public Property HousekeepingText() As String
      Get
        Return _HousekeepingText
      End Get
      Set(value As String)
        _HousekeepingText = value
      End Set
    End Property

    Public Property HousekeepingText2() As String
      Get
        Return _HousekeepingText2
      End Get
      Set(value As String)
        _HousekeepingText2 = value
      End Set
    End Property

    Public Property HousekeepingText3() As String
      Get
        Return _HousekeepingText3
      End Get
      Set(value As String)
        _HousekeepingText3 = value
      End Set
    End Property

    Public Property HousekeepingText4() As String
      Get
        Return _HousekeepingText4
      End Get
      Set(value As String)
        _HousekeepingText4 = value
      End Set
    End Property

    Public Property HousekeepingText5() As String
      Get
        Return _HousekeepingText5
      End Get
      Set(value As String)
        _HousekeepingText5 = value
      End Set
    End Property

    Public Property Housekeeping1() As Decimal
      Get
        Return _Housekeeping1
      End Get
      Set(value As Decimal)
        _Housekeeping1 = value
      End Set
    End Property

    Public Property Housekeeping2() As Decimal
      Get
        Return _Housekeeping2
      End Get
      Set(value As Decimal)
        _Housekeeping2 = value
      End Set
    End Property

    Public Property Housekeeping3() As Decimal
      Get
        Return _Housekeeping3
      End Get
      Set(value As Decimal)
        _Housekeeping3 = value
      End Set
    End Property

    Public Property Housekeeping4() As Decimal
      Get
        Return _Housekeeping4
      End Get
      Set(value As Decimal)
        _Housekeeping4 = value
      End Set
    End Property

    Public Property Housekeeping5() As Decimal
      Get
        Return _Housekeeping5
      End Get
      Set(value As Decimal)
        _Housekeeping5 = value
      End Set
    End Property

    ''' <summary>
    ''' Holds the entity's StatusText, not the status enum value; the enum only drives the choice of
    ''' Datum.
    ''' </summary>
    Public Property Status() As String
      Get
        Return _Status
      End Get
      Set(value As String)
        _Status = value
      End Set
    End Property

    Public Property Bron() As String
      Get
        Return _Bron
      End Get
      Set(value As String)
        _Bron = value
      End Set
    End Property

    ''' <summary>
    ''' Built as the online portal base URL followed by the reservation's online check-in id. It is
    ''' also the starting point for the payment URLs.
    ''' </summary>
    Public Property KlantportaalUrl() As String
      Get
        Return _KlantportaalUrl
      End Get
      Set(value As String)
        _KlantportaalUrl = value
      End Set
    End Property

    ''' <summary>
    ''' Each payment URL ends in an amount in whole cents; see the derivation near the end of
    ''' LoadReservering.
    ''' </summary>
    Public Property BetaalUrlAanbetaling() As String
      Get
        Return _BetaalUrlAanbetaling
      End Get
      Set(value As String)
        _BetaalUrlAanbetaling = value
      End Set
    End Property

    Public Property BetaalUrlRestbetaling() As String
      Get
        Return _BetaalUrlRestbetaling
      End Get
      Set(value As String)
        _BetaalUrlRestbetaling = value
      End Set
    End Property

    Public Property BetaalUrlOpenstaand() As String
      Get
        Return _BetaalUrlOpenstaand
      End Get
      Set(value As String)
        _BetaalUrlOpenstaand = value
      End Set
    End Property

    Public Property BetaalUrlOnArrival() As String
      Get
        Return _BetaalUrlOnArrival
      End Get
      Set(value As String)
        _BetaalUrlOnArrival = value
      End Set
    End Property

    Public Property Color() As Integer?
      Get
        Return _Color
      End Get
      Set(value As Integer?)
        _Color = value
      End Set
    End Property

    Public Property ExternReserveringnummer() As String
      Get
        Return _ExternReserveringnummer
      End Get
      Set(value As String)
        _ExternReserveringnummer = value
      End Set
    End Property

    Public Property Touroperator() As String
      Get
        Return _Touroperator
      End Get
      Set(value As String)
        _Touroperator = value
      End Set
    End Property

    Public Property NoodNaam() As String
      Get
        Return _NoodNaam
      End Get
      Set(value As String)
        _NoodNaam = value
      End Set
    End Property

    ''' <summary>
    ''' Filled from the entity's NoodTelefoonnummer.
    ''' </summary>
    Public Property NoodNummer() As String
      Get
        Return _NoodNummer
      End Get
      Set(value As String)
        _NoodNummer = value
      End Set
    End Property

    ''' <summary>
    ''' Copied unchanged from the entity, including Nothing.
    ''' </summary>
    Public Property VerwerktInEindafrekening() As Integer?
      Get
        Return _VerwerktInEindafrekening
      End Get
      Set(value As Integer?)
        _VerwerktInEindafrekening = value
      End Set
    End Property

    Public Property HcontrolPin() As String
      Get
        Return _HcontrolPin
      End Get
      Set(value As String)
        _HcontrolPin = value
      End Set
    End Property

    ''' <summary>
    ''' Filled from the entity's CreditCard3DSecureUrl.
    ''' </summary>
    Public Property SecureUrl3D() As String
      Get
        Return _SecureUrl3D
      End Get
      Set(value As String)
        _SecureUrl3D = value
      End Set
    End Property

    Public Property ExpectedCheckinTijd() As DateTime?
      Get
        Return _ExpectedCheckinTijd
      End Get
      Set(value As DateTime?)
        _ExpectedCheckinTijd = value
      End Set
    End Property

    Public Property ExpectedCheckoutTijd() As DateTime?
      Get
        Return _ExpectedCheckoutTijd
      End Get
      Set(value As DateTime?)
        _ExpectedCheckoutTijd = value
      End Set
    End Property


    Public Property Ingechecked() As Boolean
      Get
        Return _Ingechecked
      End Get
      Set(value As Boolean)
        _Ingechecked = value
      End Set
    End Property

    Public Property CheckinTijd() As DateTime?
      Get
        Return _CheckinTijd
      End Get
      Set(value As DateTime?)
        _CheckinTijd = value
      End Set
    End Property

    Public Property CheckoutTijd() As DateTime?
      Get
        Return _CheckoutTijd
      End Get
      Set(value As DateTime?)
        _CheckoutTijd = value
      End Set
    End Property

    Public Property Arrangement() As ArrangementPlaceHolder
      Get
        Return _Arrangement
      End Get
      Set(value As ArrangementPlaceHolder)
        _Arrangement = value
      End Set
    End Property

    Public Property EersteAccommodatie() As AccommodatiePlaceholder
      Get
        Return _EersteAccommodatie
      End Get
      Set(value As AccommodatiePlaceholder)
        _EersteAccommodatie = value
      End Set
    End Property

    Public Property TweedeAccommodatie() As AccommodatiePlaceholder
      Get
        Return _TweedeAccommodatie
      End Get
      Set(value As AccommodatiePlaceholder)
        _TweedeAccommodatie = value
      End Set
    End Property

    ''' <summary>
    ''' One entry per entity payment in source order; Via can be Nothing when the payment method id
    ''' is not in the loaded list.
    ''' </summary>
    Public Property Betalingen() As List(Of BetalingPlaceHolder)
      Get
        Return _Betalingen
      End Get
      Set(value As List(Of BetalingPlaceHolder))
        _Betalingen = value
      End Set
    End Property

    ''' <summary>
    ''' May hold a separate source reservation or, when the entity has no source id, a fresh reload
    ''' of this same reservation; see the end of LoadReservering.
    ''' </summary>
    Public Property Bronreservering() As ReserveringPlaceholder
      Get
        Return _Bronreservering
      End Get
      Set(value As ReserveringPlaceholder)
        _Bronreservering = value
      End Set
    End Property

    ''' <summary>
    ''' Set only when source loading is requested, the entity has no BronReserveringID and its ID is
    ''' above zero; otherwise it keeps its previous value, Nothing on a new instance.
    ''' </summary>
    Public Property SubReserveringen() As List(Of ReserveringPlaceholder)
      Get
        Return _SubReserveringen
      End Get
      Set(value As List(Of ReserveringPlaceholder))
        _SubReserveringen = value
      End Set
    End Property

    ''' <summary>
    ''' The branch on unitOfWork repeats throughout: with Nothing, data comes through the
    ''' controllers; with a unit of work, static helpers read through it. Steps run in order because
    ''' later steps rely on earlier ones. reserveringKlant must exist before languages are picked,
    ''' and hoofdActieID and the VAT percentages are gathered in the line loop before the totals are
    ''' set. The deposit amount must also be final before the payment URLs are built.
    ''' </summary>
    Public Sub LoadReservering(reservering As Reservering, loadBronReservering As Boolean, instellingenController As ISettingsController, customerController As ICustomerController, paymentmethodsController As IBookkeepingController,
                               Optional unitOfWork As IUnitOfWork = Nothing)
      ' Settings supply the portal base URL, the default deposit percentage and the arrival and
      ' departure times. The payment method list turns payment ids into names.
      Dim instellingBase As InstellingBase = Nothing
      Dim onlinesettings As InstellingenOnline = Nothing
      Dim pms As List(Of Betaalwijze) = Nothing
      If unitOfWork Is Nothing Then
        instellingBase = instellingenController.GetSettings
        onlinesettings = instellingenController.GetSettingsOnline
        pms = paymentmethodsController.FetchPaymentMethods
      Else
        instellingBase = InstellingenBeheerController.GetInstelling(unitOfWork)
        onlinesettings = InstellingenBeheerController.GetInstellingOnline(unitOfWork)
        pms = BetaalwijzeBeheerController.ReadBetaalwijzen(unitOfWork)
      End If
      ' Inside this With block every member that starts with a dot refers to the entity passed in,
      ' not to this placeholder.
      With reservering
        Aankomstdatum = .Aankomstdatum
        ApprovedByOwnerAt = .ApprovedByOwnerAt
        DeclinedByOwnerAt = .DeclinedByOwnerAt
        AantalPersonen = .AantalPersonen
        ' Nullable head counts fall back to 0; Volwassen is assigned directly.
        AantalKind = If(.Kind.HasValue, .Kind.Value, 0)
        AantalBaby = If(.Baby.HasValue, .Baby.Value, 0)
        AantalVolwassen = .Volwassen
        AantalSenior = If(.Senior.HasValue, .Senior.Value, 0)
        AantalHuisdier = If(.Huisdier.HasValue, .Huisdier.Value, 0)
        DatumLaatsteWijziging = .DatumtijdLaatstGewijzigd
        ' Datum follows the status. An option uses Datum, a confirmation uses Bevestigingdatum, an
        ' invoice uses Factuurdatum and a cancelled invoice uses Annuleringdatum. Any other status
        ' uses Datum, so a confirmed reservation shows its confirmation date here while
        ' ReserveringDatum keeps the original Datum.
        Select Case reservering.Status
          Case ReserveringStatus.Optie
            Datum = .Datum
          Case ReserveringStatus.Bevestiging
            Datum = .Bevestigingdatum
          Case ReserveringStatus.Factuur
            Datum = .Factuurdatum
          Case ReserveringStatus.GeannuleerdeFactuur
            Datum = .Annuleringdatum
          Case Else
            Datum = .Datum
        End Select
        Status = reservering.StatusText
        ReserveringDatum = .Datum
        Annuleerdatum = .Annuleringdatum
        BevestigingDatum = .Bevestigingdatum
        FactuurDatum = .Factuurdatum
        OptieVervalDatum = .OptieVervaldatum
        ExternReserveringnummer = .ExternReserveringnummer
        VerwerktInEindafrekening = .VerwerktInEindafrekening
        NoodNaam = .NoodNaam
        NoodNummer = .NoodTelefoonnummer
        HcontrolPin = .HcontrolPin
        SecureUrl3D = .CreditCard3DSecureUrl
        ExpectedCheckinTijd = .ExpectedCheckinTijd
        ExpectedCheckoutTijd = .ExpectedCheckoutTijd

        Ingechecked = .Ingechecked

        CheckinTijd = .CheckinTijd

        CheckoutTijd = .CheckoutTijd
        Color = .Kleur
        ' The touroperator name comes from the already loaded navigation property when present,
        ' otherwise from a lookup by id. An exception in either path leaves Touroperator unset.
        If .TouroperatorID IsNot Nothing Then
          ' Laad touroperator alleen als het niet ingeladen is.
          Try
            If .Touroperator Is Nothing Then
              Dim t As Data.Models.Touroperator = TouroperatorLijstController.InstanceGet.GetById(.TouroperatorID, unitOfWork)
              If Not t Is Nothing Then
                Touroperator = t.Naam
              End If
            Else
              Touroperator = .Touroperator.Naam
            End If
          Catch ex As Exception

          End Try

        End If

        KlantportaalUrl = $"{onlinesettings.KlantportaalUrl}{ .OnlineCheckinId.ToString}"
        ' A missing online amount becomes 0 rather than Nothing.
        OnlineBetaaldBedrag = .OnlineBetalenBedrag.GetValueOrDefault(0)

        ' Only iDEAL, Mister Cash and direct banking get their own labels; every other non-null
        ' type is shown as a bank transfer. A null type leaves OnlineBetaaldVia untouched.
        If .OnlineBetaaldType IsNot Nothing Then
          Select Case .OnlineBetaaldType
            Case OnlineBetaalMogelijkheden.IDeal
              OnlineBetaaldVia = "iDEAL"
            Case OnlineBetaalMogelijkheden.MrCash
              OnlineBetaaldVia = "Bancontact/Mister Cash"
            Case OnlineBetaalMogelijkheden.DirectBanking
              OnlineBetaaldVia = "DIRECTebanking"
            Case Else
              OnlineBetaaldVia = "Overboeking"
          End Select
        End If
        CancellationReason = .CancellationReason
        ' Keeps a missing invoice number as Nothing instead of turning it into 0.
        Factuurnummer = If(.Factuurnummer Is Nothing, CType(Nothing, Long?), CType(.Factuurnummer, Long?))
        InvoiceNumberWithPrefix = .InvoicenumberWithPrefix
        Dim hoofdActieID As Decimal?
        Dim reserveringKlant As Data.Models.Klant

        ' The booking customer is always fetched, by KlantID, and its Taal later chooses the
        ' language for accommodations, lines and discount descriptions.
        If unitOfWork Is Nothing Then
          reserveringKlant = customerController.FetchByID(.KlantID)
        Else
          reserveringKlant = KlantBeheerController.FetchByID(.KlantID, unitOfWork)
        End If

        Me.Klant = KlantPlaceholderHelper.LoadKlant(reserveringKlant)
        Dim nieuweFactuurKlant = New KlantPlaceholder
        ' Without a separate invoice customer, FactuurKlant is set to the same object as Klant.
        ' Anything changed on one, such as the memo conversion below, is then seen through both.
        If .FactuurKlantID IsNot Nothing Then
          If unitOfWork Is Nothing Then
            nieuweFactuurKlant = KlantPlaceholderHelper.LoadKlant(customerController.FetchByID(.FactuurKlantID))
          Else
            nieuweFactuurKlant = KlantPlaceholderHelper.LoadKlant(KlantBeheerController.FetchByID(.FactuurKlantID, unitOfWork))
          End If
        Else
          nieuweFactuurKlant = Me.Klant
        End If

        Me.FactuurKlant = nieuweFactuurKlant
        ' DevExpress's RichEditDocumentServer parses the stored RTF and returns its plain text. If
        ' parsing throws, the customer memo keeps its original value.
        If Me.Klant IsNot Nothing Then
          Try
            Using richEditDocumentServer As DevExpress.XtraRichEdit.RichEditDocumentServer = New DevExpress.XtraRichEdit.RichEditDocumentServer()
              richEditDocumentServer.RtfText = Me.Klant.Memo
              Me.Klant.Memo = richEditDocumentServer.Text
            End Using
          Catch ex As Exception

          End Try

        End If

        If Me.FactuurKlant IsNot Nothing Then
          Try
            Using richEditDocumentServer As DevExpress.XtraRichEdit.RichEditDocumentServer = New DevExpress.XtraRichEdit.RichEditDocumentServer()
              richEditDocumentServer.RtfText = Me.FactuurKlant.Memo
              Me.FactuurKlant.Memo = richEditDocumentServer.Text
            End Using
          Catch ex As Exception

          End Try

        End If

        ' The reservation memos are only assigned after a successful conversion, so a failure
        ' leaves Memo or MemoIntern as they were, Nothing on a new instance.
        Try
          Using richEditDocumentServer As DevExpress.XtraRichEdit.RichEditDocumentServer = New DevExpress.XtraRichEdit.RichEditDocumentServer()
            richEditDocumentServer.RtfText = .Memo
            Memo = richEditDocumentServer.Text
          End Using

        Catch ex As Exception

        End Try

        Try
          Using richEditDocumentServer As DevExpress.XtraRichEdit.RichEditDocumentServer = New DevExpress.XtraRichEdit.RichEditDocumentServer()
            richEditDocumentServer.RtfText = .MemoIntern
            MemoIntern = richEditDocumentServer.Text
          End Using

        Catch ex As Exception

        End Try

        ' Like Factuurnummer, a missing reservation number stays Nothing.
        Reserveringnummer = If(.Reserveringnummer Is Nothing, CType(Nothing, Long?), CType(.Reserveringnummer, Long?))
        ReserveringRegels = New List(Of ReserveringregelPlaceholder)
        ' Sorts the entity's lines by Regelnummer ascending; regels itself is not read again, and
        ' the loop further down walks .ReserveringRegel directly.
        Dim regels = .ReserveringRegel
        regels.Sort(Function(a As ReserveringRegel, b As ReserveringRegel) a.Regelnummer.CompareTo(b.Regelnummer))

        ' This uses the language of the entity's own Klant navigation property, unlike the other
        ' lookups that use reserveringKlant. If it fails, Arrangement stays Nothing and may still
        ' be taken from a line below.
        If .ArrangementID IsNot Nothing Then
          Try
            Dim arrangementslijstController As ArrangementLijstController = ArrangementLijstController.InstanceGet
            Arrangement = New ArrangementPlaceHolder(arrangementslijstController.GetById(.ArrangementID, unitOfWork), .Klant.Taal)
          Catch ex As Exception

          End Try

        End If

        ' The main image is filled on the entity before the placeholder is built; any failure
        ' leaves BronAccommodatie unset.
        If .BronAccommodatieID IsNot Nothing Then
          Try
            Dim accommodatieLijst As AccommodatieLijstController = AccommodatieLijstController.InstanceGet
            Dim ac As Data.Models.Accommodatie = accommodatieLijst.GetById(.BronAccommodatieID, unitOfWork)
            AccommodatieLijstController.FillHoofdafbeelding(ac, unitOfWork)
            BronAccommodatie = New AccommodatiePlaceholder(ac, reserveringKlant.Taal, onlinesettings)
          Catch ex As Exception

          End Try

        End If

        InformationalReservationLines = New List(Of InformationalReservationLinePlaceholder)

        ' Every informational line is kept. Its cost placeholder is loaded from the attached
        ' ExtraKosten1 when present, fetched by id when only the id is set, and left empty when
        ' there is no cost id.
        For Each irl As InformationalReservationLine In .InformationalReservationLines
          Dim kosten As New KostenPlaceholder
          If irl.Extrakosten IsNot Nothing Then
            If irl.ExtraKosten1 Is Nothing Then
              Dim extrakosten As ExtraKosten = KostenLijstController.InstanceGet.GetKostenById(irl.Extrakosten, unitOfWork)
              kosten.LoadKosten(extrakosten, Me.Land.GetValueOrDefault())
            Else
              kosten.LoadKosten(irl.ExtraKosten1, Me.Land.GetValueOrDefault())
            End If
          End If

          InformationalReservationLines.Add(New InformationalReservationLinePlaceholder With {.Aantal = irl.Aantal, .AantalNachten = irl.AantalNachten, .Autoregel = irl.Autoregel, .Datum = irl.Datum,
            .EenheidPrijs = irl.EenheidPrijs, .Extrakosten = kosten, .ID = irl.ID, .Korting = irl.Korting, .Omschrijving = irl.Omschrijving, .PrijsInclusief = irl.PrijsInclusief, .Regelnummer = irl.Regelnummer,
            .RegelSoort = irl.RegelSoort})
        Next
        ' Each VAT category takes the rate of the first visible line in that category, and later
        ' lines do not overwrite it. Example: a low-rate line at 9 then one at 21 gives
        ' BtwLaagPercentage 9; with no such line the result is 0.
        Dim btwLaagP As Decimal?
        Dim btwHoogP As Decimal?
        Dim btwOverigP As Decimal?
        For Each rr In .ReserveringRegel
          ' Only lines shown on print and without a parent become report lines; child lines are
          ' reached, if at all, through their parent's placeholder.
          If rr.HideOnPrint = False AndAlso rr.Parent Is Nothing Then
            ' For reservation status values 10 and 9, accommodation lines with a zero inclusive
            ' price are left out of the report entirely.
            If (reservering.Status = 10 OrElse reservering.Status = 9) AndAlso rr.Accommodatie IsNot Nothing AndAlso rr.PrijsInclusief = 0 Then
              Continue For
            End If
            Dim regelKey As New ReserveringregelPlaceholder
            regelKey.LoadReserveringRegel(rr, reserveringKlant.Taal, onlinesettings, unitOfWork)
            ReserveringRegels.Add(regelKey)
            If rr.Percentage = BtwPercentage.Low Then
              If btwLaagP Is Nothing Then btwLaagP = rr.Btw
            ElseIf rr.Percentage = BtwPercentage.Marge Then
              If btwOverigP Is Nothing Then btwOverigP = rr.Btw
            ElseIf rr.Percentage = BtwPercentage.High Then
              If btwHoogP Is Nothing Then btwHoogP = rr.Btw
            End If

            ' Counts travellers assigned to this line's accommodation or to its arrangement
            ' accommodation. A null comparison counts as false. Example: three travellers on
            ' accommodation 5 and one without an accommodation gives 3 for a line on accommodation
            ' 5.
            regelKey.AantalPersonen = reservering.ReserveringReiziger.Where(Function(rr2) rr2.Accommodatie.HasValue AndAlso (rr2.Accommodatie = rr.Accommodatie OrElse rr2.Accommodatie = rr.ArrangementAccommodatieID).GetValueOrDefault()).Count()

            ' An arrangement line without any sub-line that has an accommodation loses its person
            ' count and accommodation on the report.
            If rr.RegelSoort = RegelSoort.Arrangement Then
              ' Haal alle accommodatieproducten op bij dagarrangementen, anders scheelt het de aantalpersonen.
              If Not rr.SubRegels.Where(Function(a) a.Accommodatie IsNot Nothing).Any Then
                regelKey.AantalPersonen = Nothing
                regelKey.Accommodatie = Nothing
              End If
            End If
            ' The first visible line that carries an arrangement supplies Arrangement when none
            ' was loaded by id. Its arrangement accommodation is written into the entity line's
            ' Accommodatie, so the block below treats that line as an accommodation line.
            If Arrangement Is Nothing AndAlso rr.ArrangementID IsNot Nothing Then
              Arrangement = regelKey.Arrangement
              rr.Accommodatie = rr.ArrangementAccommodatieID
            End If

            ' Only accommodation and discount products with an accommodation and visible on print
            ' feed the accommodation slots, the deposit percentage and the name lists.
            If rr.Accommodatie IsNot Nothing AndAlso
               (rr.RegelSoort = RegelSoort.Accommodatieproduct OrElse rr.RegelSoort = RegelSoort.Kortingsproduct) AndAlso
               Not rr.HideOnPrint Then

              Dim accommodatieLijst As AccommodatieLijstController = AccommodatieLijstController.InstanceGet
              Dim ac As Data.Models.Accommodatie = accommodatieLijst.GetById(rr.Accommodatie, unitOfWork)

              AccommodatieLijstController.FillHoofdafbeelding(ac, unitOfWork)

              If ac IsNot Nothing Then
                If EersteAccommodatie Is Nothing Then
                  EersteAccommodatie = New AccommodatiePlaceholder(ac, reserveringKlant.Taal, onlinesettings)
                ElseIf TweedeAccommodatie Is Nothing AndAlso Not EersteAccommodatie.Id = ac.ID Then
                  TweedeAccommodatie = New AccommodatiePlaceholder(ac, reserveringKlant.Taal, onlinesettings)
                End If

                ' The first accommodation with a non-null deposit percentage wins; if it is null,
                ' the next accommodation gets a chance.
                If hoofdActieID Is Nothing Then hoofdActieID = ac.AanbetalingsPercentage

                Dim accommodatieNaam As String = ac.Naam
                ' Names go to Accommodatie or, for object-type accommodations, to Objecten, joined
                ' by a comma and space. Example: A then B gives "A, B". A name repeats once for
                ' each matching line.
                If Not ac.IsObject Then
                  If Accommodatie.IsNullOrEmptyOrWhiteSpace Then
                    Accommodatie = accommodatieNaam
                  Else
                    Accommodatie &= ", " & accommodatieNaam
                  End If
                Else
                  If Objecten.IsNullOrEmptyOrWhiteSpace Then
                    Objecten = accommodatieNaam
                  Else
                    Objecten &= ", " & accommodatieNaam
                  End If
                End If

              End If
            End If
          End If
        Next

        ' Missing birth dates become DateTime.MinValue through GetValueOrDefault.
        Reizigers = New List(Of ReizigerPlaceholder)
        For Each rr In .ReserveringReiziger
          Dim add = New ReizigerPlaceholder
          add.Naam = rr.Naam
          add.Geboortedatum = rr.Geboortedatum.GetValueOrDefault()
          add.Aankomst = rr.Aankomst
          add.Vertrek = rr.Vertrek
          add.Geboortejaar = rr.Geboortejaar
          add.Leeftijd = rr.Leeftijd
          add.Adres = rr.Adres
          add.Postcode = rr.Postcode
          add.Woonplaats = rr.Plaats
          ' A null or zero country leaves the traveller's country fields empty. A failed lookup
          ' copies the booking customer's country fields instead.
          If rr.Land.GetValueOrDefault <> 0 Then
            Try
              Dim landRecord As Data.Models.Land = LandLijstController.FindByiD(rr.Land, unitOfWork)
              add.Land = landRecord.Landnaam
              add.Landcode = landRecord.Landcode
              add.LandcodeTweeLetterig = landRecord.LandcodeTweeLetterig
            Catch ex As Exception
              add.Land = Klant.Land
              add.Landcode = Klant.Landcode
              add.LandcodeTweeLetterig = Klant.LandcodeTweeLetterig
            End Try
          End If
          add.Kenteken = rr.Kenteken
          add.IDKaart = rr.IdKaart
          add.Email = rr.Email
          add.Geslacht = rr.Geslacht
          add.IdKaartType = rr.IdKaartType
          ' Missing traveller dates default to the reservation's own, so only explicit differing
          ' dates count. Example: reservation 1 to 8, traveller arriving on 3 gives True; a
          ' traveller with no dates gives False.
          add.StayIsDifferentThanBaseStay = Not (reservering.Aankomstdatum = rr.Aankomst.GetValueOrDefault(reservering.Aankomstdatum) AndAlso reservering.Vertrekdatum = rr.Vertrek.GetValueOrDefault(reservering.Vertrekdatum))
          add.Accommodatie = rr.Accommodatie
          ' The traveller is added only inside this block, so one without an accommodation, or
          ' whose accommodation lookup throws, is left out of Reizigers.
          Try
            If rr.Accommodatie IsNot Nothing Then
              Dim accommodatieLijst As AccommodatieLijstController = AccommodatieLijstController.InstanceGet
              Dim ac As Data.Models.Accommodatie = accommodatieLijst.GetById(rr.Accommodatie, unitOfWork)
              AccommodatieLijstController.FillHoofdafbeelding(ac, unitOfWork)
              add.AccommodatiePlaceholder = New AccommodatiePlaceholder(ac, reserveringKlant.Taal, onlinesettings)
              Reizigers.Add(add)
            End If
          Catch ex As Exception
          End Try

        Next
        Vertrekdatum = .Vertrekdatum
        Vervaldatum = .Vervaldatum
        Id = .ID
        Openstaand = .Openstaand
        Betaald = .Betaald
        TotaalExclusiefBtw = .TotaalExclusiefBtw.GetValueOrDefault()

        Betalingen = New List(Of BetalingPlaceHolder)
        ' A non-negative Via is looked up as a payment method id, giving Nothing when there is no
        ' match. A negative Via is shown as "Boekhouding".
        For Each btg In .Betaling
          Betalingen.Add(New BetalingPlaceHolder() With {
            .Bedrag = btg.Bedrag,
            .Datum = btg.Datum,
            .Referentie = btg.Referentie,
            .Via = If(btg.Via >= 0, pms.FirstOrDefault(Function(b) b.ID = btg.Via)?.Naam, "Boekhouding")
          })
        Next
        ' The VAT amounts come from the entity's totals, while the percentages come from the line
        ' scan above.
        BtwLaag = .TotaalBtwLaag
        BtwHoog = .TotaalBtwHoog
        BtwOverig = .TotaalbtwOverig
        BtwLaagPercentage = btwLaagP.GetValueOrDefault()
        BtwHoogPercentage = btwHoogP.GetValueOrDefault()
        BtwOverigPercentage = btwOverigP.GetValueOrDefault()
        BtwNul = .TotaalBtwNul
        TotaalInclusiefBtw = .TotaalInclusiefBtw.GetValueOrDefault()
        ' The deposit percentage of the first qualifying accommodation takes priority over the
        ' general setting.
        AanbetalingsPercentage = If(hoofdActieID Is Nothing, instellingBase.Aanbetalingspercentage, hoofdActieID)

        AanbetalingDatum = .Aanbetalingsdatum
        AanbetalingBedrag = .Aanbetalingbedrag.GetValueOrDefault()
        RestBetalingDatum = .Betaaldatum
        ' Remainder is total minus deposit minus pay on arrival. If that is negative, the deposit
        ' absorbs the shortfall. Example: total 500, deposit 300, on arrival 250 gives remainder
        ' -50, so the deposit becomes 250 and the remainder 0.
        RestBetalingBedrag = .TotaalInclusiefBtw.GetValueOrDefault() - AanbetalingBedrag - .PayOnArrival.GetValueOrDefault()
        If RestBetalingBedrag < 0 Then
          AanbetalingBedrag = AanbetalingBedrag + RestBetalingBedrag
          RestBetalingBedrag = 0
        End If
        PayOnArrival = .PayOnArrival.GetValueOrDefault()
        KlantportaalUrl = $"{onlinesettings.KlantportaalUrl}{ .OnlineCheckinId.ToString}"
        ' The payment URLs reuse the portal URL with "OnlineCheckin" replaced by "AddPayment".
        Dim addPayTemp As String = KlantportaalUrl.Replace("OnlineCheckin", "AddPayment")

        ' The amounts are converted to whole cents with Convert.ToInt32, which rounds to the
        ' nearest integer and throws OverflowException past Int32 range. Example: 123.45 gives
        ' /12345. The deposit URL uses the entity's stored deposit, and the remainder URL uses the
        ' adjusted RestBetalingBedrag.
        BetaalUrlAanbetaling = $"{addPayTemp}/{Convert.ToInt32(reservering.Aanbetalingbedrag.GetValueOrDefault() * 100)}"
        BetaalUrlRestbetaling = $"{addPayTemp}/{Convert.ToInt32(RestBetalingBedrag * 100)}"
        BetaalUrlOpenstaand = $"{addPayTemp}/0"
        BetaalUrlOnArrival = $"{addPayTemp}/{Convert.ToInt32(reservering.PayOnArrival.GetValueOrDefault * 100)}"
        ' Arrival and departure times come from the general settings, not from the reservation.
        AankomstTijd = instellingBase.Aankomsttijd
        VertrekTijd = instellingBase.Vertrektijd
        LabelTekst = .EigenKenmerk
        Vrijveld1 = .Vrijveld1
        Vrijveld2 = .Vrijveld2
        Vrijveld3 = .Vrijveld3
        Vrijveld4 = .Vrijveld4
        Vrijveld5 = .Vrijveld5
        GevondenVia = .GevondenVia
        Contactpersoon = .Contactpersoon
        Adres = .Adres
        Postcode = .Postcode
        Woonplaats = .Woonplaats
        Land = .Land
        TelefoonThuis = .TelefoonThuis
        TelefoonMobiel = .TelefoonMobiel
        Email = .Email
        IBAN = .IBAN
        HousekeepingText = .HouseKeepingText
        HousekeepingText2 = .HousekeepingText2
        HousekeepingText3 = .HousekeepingText3
        HousekeepingText4 = .HousekeepingText4
        HousekeepingText5 = .HousekeepingText5
        Housekeeping1 = .HouseKeeping1
        Housekeeping2 = .HouseKeeping2
        Housekeeping3 = .HouseKeeping3
        Housekeeping4 = .HouseKeeping4
        Housekeeping5 = .HouseKeeping5
        Bron = .Bron
        ' Each used price part becomes a Korting. Its description is taken in the customer's
        ' language, falling back to the first available one. A failed action lookup skips that
        ' entry only.
        For Each upp In reservering.UsedPricePart
          Try
            Dim actieRegel = ActieLijstController.InstanceGet.GetById(upp.SoortID, unitOfWork)
            Dim actieOmschrijving = actieRegel.ActieOmschrijving.Where(Function(a) a.Land = reserveringKlant.Taal).FirstOrDefault
            If actieOmschrijving Is Nothing Then
              actieOmschrijving = actieRegel.ActieOmschrijving.FirstOrDefault
            End If
            Kortingen.Add(New KortingPlaceHolder With {.Bedrag = upp.Bedrag, .Naam = upp.Omschrijving, .Omschrijving = actieOmschrijving?.Omschrijving, .IsActie = Not actieRegel.IsKorting})
          Catch ex As Exception
            'No kortingen
          End Try
        Next
        ' Nested placeholders are built with source loading off, except the unit-of-work path for
        ' a real source reservation. That path passes True, so recursion follows the chain of
        ' BronReserveringID values. Any exception here leaves Bronreservering and SubReserveringen
        ' partly or wholly unset.
        Try
          If loadBronReservering Then
            If .BronReserveringID IsNot Nothing Then
              If unitOfWork Is Nothing Then
                ' The controller path uses the container-based constructor, which resolves and
                ' disposes its own controllers for this nested load.
                Bronreservering = New ReserveringPlaceholder(Controllers.ReserveringLijstController.FetchByID(.BronReserveringID), False)
              Else
                Dim bronreserv = Controllers.ReserveringLijstController.FetchByID(.BronReserveringID.Value, unitOfWork)
                Bronreservering = New ReserveringPlaceholder
                Bronreservering.LoadReservering(bronreserv, True, instellingenController, customerController, paymentmethodsController, unitOfWork)
              End If
            ElseIf reservering.ID > 0 Then
              Dim subreserveringen As List(Of Reservering)
              If unitOfWork Is Nothing Then
                Bronreservering = New ReserveringPlaceholder(Controllers.ReserveringLijstController.FetchByID(reservering.ID), False)
                Me.SubReserveringen = New List(Of ReserveringPlaceholder)
                subreserveringen = Controllers.ReserveringLijstController.GetHistorieLijstReserveringen(reservering.ID)
                For Each nreservering In subreserveringen
                  Me.SubReserveringen.Add(New ReserveringPlaceholder(nreservering, False))
                Next
              Else
                Dim bronreserv = Controllers.ReserveringLijstController.FetchByID(reservering.ID, unitOfWork)
                Bronreservering = New ReserveringPlaceholder
                Bronreservering.LoadReservering(bronreserv, False, instellingenController, customerController, paymentmethodsController, unitOfWork)
                Me.SubReserveringen = New List(Of ReserveringPlaceholder)
                subreserveringen = Controllers.ReserveringLijstController.GetHistorieLijstReserveringen(reservering.ID, unitOfWork)
                For Each nreservering In subreserveringen
                  Dim rpb = New ReserveringPlaceholder
                  rpb.LoadReservering(nreservering, False, instellingenController, customerController, paymentmethodsController, unitOfWork)
                  Me.SubReserveringen.Add(rpb)
                Next
              End If
            End If
          End If
        Catch ex As Exception

        End Try
      End With
    End Sub

    Private _Id As Long
    Public Property Id() As Long
      Get
        Return _Id
      End Get
      Set(value As Long)
        _Id = value
      End Set
    End Property

    ''' <summary>
    ''' The VAT total fields keep the entity's nullable values, so a missing total stays Nothing.
    ''' </summary>
    Private _BtwNul As Decimal?
    Public Property BtwNul() As Decimal?
      Get
        Return _BtwNul
      End Get
      Set(value As Decimal?)
        _BtwNul = value
      End Set
    End Property

    Private _BtwLaag As Decimal?
    Public Property BtwLaag() As Decimal?
      Get
        Return _BtwLaag
      End Get
      Set(value As Decimal?)
        _BtwLaag = value
      End Set
    End Property

    Private _BtwHoog As Decimal?

    Public Property BtwHoog() As Decimal?
      Get
        Return _BtwHoog
      End Get
      Set(value As Decimal?)
        _BtwHoog = value
      End Set
    End Property

    Private _BtwOverig As Decimal?
    Public Property BtwOverig() As Decimal?
      Get
        Return _BtwOverig
      End Get
      Set(value As Decimal?)
        _BtwOverig = value
      End Set
    End Property

    ''' <summary>
    ''' These percentages are always set to a number by LoadReservering, 0 when no visible line had
    ''' that rate.
    ''' </summary>
    Private _BtwLaagPercentage As Decimal?
    Public Property BtwLaagPercentage() As Decimal?
      Get
        Return _BtwLaagPercentage
      End Get
      Set(value As Decimal?)
        _BtwLaagPercentage = value
      End Set
    End Property

    Private _BtwHoogPercentage As Decimal?
    Public Property BtwHoogPercentage() As Decimal?
      Get
        Return _BtwHoogPercentage
      End Get
      Set(value As Decimal?)
        _BtwHoogPercentage = value
      End Set
    End Property

    Private _BtwOverigPercentage As Decimal?
    Public Property BtwOverigPercentage() As Decimal?
      Get
        Return _BtwOverigPercentage
      End Get
      Set(value As Decimal?)
        _BtwOverigPercentage = value
      End Set
    End Property

    ''' <summary>
    ''' Comma-separated names of non-object accommodations from the visible lines, built up by
    ''' appending.
    ''' </summary>
    Private _Accommodatie As String
    ''' <summary>
    ''' DisplayName changes the caption shown by components that read System.ComponentModel
    ''' metadata; code still refers to the property as Accommodatie.
    ''' </summary>
    <System.ComponentModel.DisplayName("acctest")>
    Public Property Accommodatie() As String
      Get
        Return _Accommodatie
      End Get
      Set(value As String)
        _Accommodatie = value
      End Set
    End Property

    ''' <summary>
    ''' Comma-separated names of object-type accommodations, built the same way as Accommodatie.
    ''' </summary>
    Private _Objecten As String
    Public Property Objecten() As String
      Get
        Return _Objecten
      End Get
      Set(value As String)
        _Objecten = value
      End Set
    End Property

    Private _AantalPersonen As Integer
    Public Property AantalPersonen() As Integer
      Get
        Return _AantalPersonen
      End Get
      Set(value As Integer)
        _AantalPersonen = value
      End Set
    End Property

    ''' <summary>
    ''' This is the only list created by every constructor, so adding to it is possible before
    ''' LoadReservering runs.
    ''' </summary>
    Private _Kortingen As List(Of KortingPlaceHolder)

    Public Property Kortingen() As List(Of KortingPlaceHolder)
      Get
        Return _Kortingen
      End Get
      Set(value As List(Of KortingPlaceHolder))
        _Kortingen = value
      End Set
    End Property

    Private _AantalKind As Integer
    Public Property AantalKind() As Integer
      Get
        Return _AantalKind
      End Get
      Set(value As Integer)
        _AantalKind = value
      End Set
    End Property

    ''' <summary>
    ''' LoadReservering never assigns this, so it stays 0 unless a caller sets it.
    ''' </summary>
    Public Property AantalJongeren() As Integer

    Private _AantalBaby As Integer
    Public Property AantalBaby() As Integer
      Get
        Return _AantalBaby
      End Get
      Set(value As Integer)
        _AantalBaby = value
      End Set
    End Property

    Private _AantalVolwassen As Integer
    Public Property AantalVolwassen() As Integer
      Get
        Return _AantalVolwassen
      End Get
      Set(value As Integer)
        _AantalVolwassen = value
      End Set
    End Property

    Private _AantalSenior As Integer
    Public Property AantalSenior() As Integer
      Get
        Return _AantalSenior
      End Get
      Set(value As Integer)
        _AantalSenior = value
      End Set
    End Property

    Private _AantalHuisdier As Integer
    Public Property AantalHuisdier() As Integer
      Get
        Return _AantalHuisdier
      End Get
      Set(value As Integer)
        _AantalHuisdier = value
      End Set
    End Property

    Private _DatumLaatsteWijziging As DateTime?
    Public Property DatumLaatsteWijziging() As DateTime?
      Get
        Return _DatumLaatsteWijziging
      End Get
      Set(value As DateTime?)
        _DatumLaatsteWijziging = value
      End Set
    End Property

    Private _Aankomstdatum As DateTime
    Public Property Aankomstdatum() As DateTime
      Get
        Return _Aankomstdatum
      End Get
      Set(value As DateTime)
        _Aankomstdatum = value
      End Set
    End Property

    Private _ApprovedByOwnerAt As DateTime?
    Public Property ApprovedByOwnerAt() As DateTime?
      Get
        Return _ApprovedByOwnerAt
      End Get
      Set(value As DateTime?)
        _ApprovedByOwnerAt = value
      End Set
    End Property

    Private _DeclinedByOwnerAt As DateTime?
    Public Property DeclinedByOwnerAt() As DateTime?
      Get
        Return _DeclinedByOwnerAt
      End Get
      Set(value As DateTime?)
        _DeclinedByOwnerAt = value
      End Set
    End Property


    Private _Vertrekdatum As DateTime
    Public Property Vertrekdatum() As DateTime
      Get
        Return _Vertrekdatum
      End Get
      Set(value As DateTime)
        _Vertrekdatum = value
      End Set
    End Property

    Private _Reserveringnummer As Long?
    Public Property Reserveringnummer() As Long?
      Get
        Return _Reserveringnummer
      End Get
      Set(value As Long?)
        _Reserveringnummer = value
      End Set
    End Property

    Private _Factuurnummer As Long?
    Public Property Factuurnummer As Long?
      Get
        Return _Factuurnummer
      End Get
      Set(value As Long?)
        _Factuurnummer = value
      End Set
    End Property

    Private _InvoiceNumberWithPrefix As String
    Public Property InvoiceNumberWithPrefix() As String
      Get
        Return _InvoiceNumberWithPrefix
      End Get
      Set(value As String)
        _InvoiceNumberWithPrefix = value
      End Set
    End Property

    Private _Vervaldatum As DateTime?
    Public Property Vervaldatum() As DateTime?
      Get
        Return _Vervaldatum
      End Get
      Set(value As DateTime?)
        _Vervaldatum = value
      End Set
    End Property

    Private _Datum As DateTime?
    ''' <summary>
    ''' Holds the status-dependent date chosen in LoadReservering; ReserveringDatum keeps the plain
    ''' reservation date whatever the status.
    ''' </summary>
    Public Property Datum() As DateTime?
      Get
        Return _Datum
      End Get
      Set(value As DateTime?)
        _Datum = value
      End Set
    End Property

    Private _ReserveringDatum As DateTime?
    Public Property ReserveringDatum() As DateTime?
      Get
        Return _ReserveringDatum
      End Get
      Set(value As DateTime?)
        _ReserveringDatum = value
      End Set
    End Property

    Private _FactuurDatum As DateTime?
    Public Property FactuurDatum() As DateTime?
      Get
        Return _FactuurDatum
      End Get
      Set(value As DateTime?)
        _FactuurDatum = value
      End Set
    End Property

    Private _OptieVervalDatum As DateTime?
    Public Property OptieVervalDatum() As DateTime?
      Get
        Return _OptieVervalDatum
      End Get
      Set(value As DateTime?)
        _OptieVervalDatum = value
      End Set
    End Property

    Private _Annuleerdatum As DateTime?
    Public Property Annuleerdatum() As DateTime?
      Get
        Return _Annuleerdatum
      End Get
      Set(value As DateTime?)
        _Annuleerdatum = value
      End Set
    End Property

    Private _BevestigingDatum As DateTime?
    Public Property BevestigingDatum() As DateTime?
      Get
        Return _BevestigingDatum
      End Get
      Set(value As DateTime?)
        _BevestigingDatum = value
      End Set
    End Property

    ''' <summary>
    ''' Plain text taken from the entity's RTF memo; this conversion drops formatting.
    ''' </summary>
    Private _Memo As String
    Public Property Memo() As String
      Get
        Return _Memo
      End Get
      Set(value As String)
        _Memo = value
      End Set
    End Property

    Private _MemoIntern As String
    Public Property MemoIntern() As String
      Get
        Return _MemoIntern
      End Get
      Set(value As String)
        _MemoIntern = value
      End Set
    End Property

    Private _ReserveringRegels As List(Of ReserveringregelPlaceholder)

    Public Property ReserveringRegels() As List(Of ReserveringregelPlaceholder)
      Get
        Return _ReserveringRegels
      End Get
      Set(value As List(Of ReserveringregelPlaceholder))
        _ReserveringRegels = value
      End Set
    End Property

    Private _InformationalReservationLines As List(Of InformationalReservationLinePlaceholder)
    Public Property InformationalReservationLines() As List(Of InformationalReservationLinePlaceholder)
      Get
        Return _InformationalReservationLines
      End Get
      Set(value As List(Of InformationalReservationLinePlaceholder))
        _InformationalReservationLines = value
      End Set
    End Property

    ''' <summary>
    ''' Holds only travellers with a resolvable accommodation, so its count can be lower than the
    ''' entity's traveller count.
    ''' </summary>
    Private _Reizigers As List(Of ReizigerPlaceholder)

    Public Property Reizigers() As List(Of ReizigerPlaceholder)
      Get
        Return _Reizigers
      End Get
      Set(value As List(Of ReizigerPlaceholder))
        _Reizigers = value
      End Set
    End Property

    ''' <summary>
    ''' Klant and FactuurKlant may refer to one shared object when the reservation has no separate
    ''' invoice customer.
    ''' </summary>
    Private _Klant As KlantPlaceholder

    Public Property Klant() As KlantPlaceholder
      Get
        Return _Klant
      End Get
      Set(value As KlantPlaceholder)
        _Klant = value
      End Set
    End Property

    Private _FactuurKlant As KlantPlaceholder

    Public Property FactuurKlant() As KlantPlaceholder
      Get
        Return _FactuurKlant
      End Get
      Set(value As KlantPlaceholder)
        _FactuurKlant = value
      End Set
    End Property

    Private _BronAccommodatie As AccommodatiePlaceholder
    Public Property BronAccommodatie() As AccommodatiePlaceholder
      Get
        Return _BronAccommodatie
      End Get
      Set(value As AccommodatiePlaceholder)
        _BronAccommodatie = value
      End Set
    End Property

    ''' <summary>
    ''' Missing entity totals become 0 here instead of Nothing.
    ''' </summary>
    Private _TotaalInclusiefBtw As Decimal
    Public Property TotaalInclusiefBtw() As Decimal
      Get
        Return _TotaalInclusiefBtw
      End Get
      Set(value As Decimal)
        _TotaalInclusiefBtw = value
      End Set
    End Property

    Private _TotaalExclusiefBtw As Decimal
    Public Property TotaalExclusiefBtw() As Decimal
      Get
        Return _TotaalExclusiefBtw
      End Get
      Set(value As Decimal)
        _TotaalExclusiefBtw = value
      End Set
    End Property

    Private _Betaald As Decimal?
    Public Property Betaald() As Decimal?
      Get
        Return _Betaald
      End Get
      Set(value As Decimal?)
        _Betaald = value
      End Set
    End Property

    Private _Openstaand As Decimal
    Public Property Openstaand() As Decimal
      Get
        Return _Openstaand
      End Get
      Set(value As Decimal)
        _Openstaand = value
      End Set
    End Property

    Private _AanbetalingsPercentage As Decimal?
    Public Property AanbetalingsPercentage() As Decimal?
      Get
        Return _AanbetalingsPercentage
      End Get
      Set(value As Decimal?)
        _AanbetalingsPercentage = value
      End Set
    End Property

    Private _AanbetalingDatum As DateTime?
    Public Property AanbetalingDatum() As DateTime?
      Get
        Return _AanbetalingDatum
      End Get
      Set(value As DateTime?)
        _AanbetalingDatum = value
      End Set
    End Property


    ''' <summary>
    ''' After loading this can be lower than the entity's deposit when the remainder would otherwise
    ''' have gone below zero.
    ''' </summary>
    Private _AanbetalingBedrag As Decimal
    Public Property AanbetalingBedrag() As Decimal
      Get
        Return _AanbetalingBedrag
      End Get
      Set(value As Decimal)
        _AanbetalingBedrag = value
      End Set
    End Property

    Private _RestBetalingDatum As DateTime?
    Public Property RestBetalingDatum() As DateTime?
      Get
        Return _RestBetalingDatum
      End Get
      Set(value As DateTime?)
        _RestBetalingDatum = value
      End Set
    End Property

    ''' <summary>
    ''' LoadReservering never leaves this below zero.
    ''' </summary>
    Private _RestBetalingBedrag As Decimal
    Public Property RestBetalingBedrag() As Decimal
      Get
        Return _RestBetalingBedrag
      End Get
      Set(value As Decimal)
        _RestBetalingBedrag = value
      End Set
    End Property


    Private _PayOnArrival As Decimal
    Public Property PayOnArrival() As Decimal
      Get
        Return _PayOnArrival
      End Get
      Set(value As Decimal)
        _PayOnArrival = value
      End Set
    End Property

    ''' <summary>
    ''' Filled from the general settings' Aankomsttijd, the same for every reservation.
    ''' </summary>
    Private _AankomstTijd As DateTime?
    Public Property AankomstTijd() As DateTime?
      Get
        Return _AankomstTijd
      End Get
      Set(value As DateTime?)
        _AankomstTijd = value
      End Set
    End Property

    Private _VertrekTijd As DateTime?
    Public Property VertrekTijd() As DateTime?
      Get
        Return _VertrekTijd
      End Get
      Set(value As DateTime?)
        _VertrekTijd = value
      End Set
    End Property

    Private _OnlineBetaaldBedrag As Decimal
    Public Property OnlineBetaaldBedrag() As Decimal
      Get
        Return _OnlineBetaaldBedrag
      End Get
      Set(value As Decimal)
        _OnlineBetaaldBedrag = value
      End Set
    End Property

    ''' <summary>
    ''' Stays Nothing when the entity records no online payment type.
    ''' </summary>
    Private _OnlineBetaaldVia As String
    Public Property OnlineBetaaldVia() As String
      Get
        Return _OnlineBetaaldVia
      End Get
      Set(value As String)
        _OnlineBetaaldVia = value
      End Set
    End Property

    ''' <summary>
    ''' Filled from the entity's EigenKenmerk.
    ''' </summary>
    Private _LabelTekst As String
    Public Property LabelTekst() As String
      Get
        Return _LabelTekst
      End Get
      Set(value As String)
        _LabelTekst = value
      End Set
    End Property

    Private _CancellationReason As String
    Public Property CancellationReason() As String
      Get
        Return _CancellationReason
      End Get
      Set(value As String)
        _CancellationReason = value
      End Set
    End Property
  End Class
End Namespace
