/*
 * Maps the business layer's interfaces to concrete classes in a Unity container, so that
 * controllers, helpers and request handlers get their constructor dependencies filled in when they
 * are resolved. Request handlers are keyed by a closed generic IHandle<Request, Result> or
 * IHandleAsync<Request, Result>, or by a single-argument form with no result, so a caller finds a
 * handler only through the exact request and result types it asks for. Channel-specific managers,
 * helpers and price or availability handlers are keyed by string names, or wired with explicit
 * constructor selectors that pull those named instances in. Registrations without a lifetime
 * manager are transient, and a few are container singletons or per-container instances. A later
 * registration under the same interface and name replaces an earlier one, so the two IsRegistered
 * guards keep a host's own IConfiguration and IUpdateChannelsHelper only if the host registers
 * them before calling Configure.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Alerts.Parsers;
using Garrofen.Business.Accommodations.Services;
using Garrofen.Business.Alerts;
using Garrofen.Business.Alerts.Handlers;
using Garrofen.Business.ChannelmanagerCommand;
using Garrofen.Business.Controllers;
using Garrofen.Business.DocumentGenerateCommand;
using Garrofen.Business.Handlers;
using Garrofen.Business.Handlers.GarrofenOnline;
using Garrofen.Business.Handlers.Documents;
using Garrofen.Business.Handlers.Mandrill;
using Garrofen.Business.Handlers.MijnOmgeving;
using Garrofen.Business.Handlers.OTA;
using Garrofen.Business.Handlers.OTA_Client;
using Garrofen.Business.Handlers.Reports;
using Garrofen.Business.Handlers.Reservation;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Accommodations.Services;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Interfaces.Requests.Documents;
using Garrofen.Business.Interfaces.Requests.Mandrill;
using Garrofen.Business.Interfaces.Requests.PrijzenBeheer;
using Garrofen.Business.Interfaces.Requests.Reservations;
using Garrofen.Business.Services;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.Shared.Interfaces;
using Microsoft.Extensions.Configuration;
using Unity;
using Unity.Injection;
using Unity.Lifetime;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Models.Reports;
using CbsRapportRegel = Garrofen.Business.Interfaces.Models.Reports.CbsRapportRegel;
using EigenGebruikGroep = Garrofen.Business.Interfaces.Models.Reports.EigenGebruikGroep;
using ReserveringPlaceholder = Garrofen.Business.Interfaces.Models.Reports.ReserveringPlaceholder;
using TimeProvider = Garrofen.Shared.TimeProvider;
using Garrofen.Business.Interfaces.Connection;
using Garrofen.Business.Connection;
using DocumentLayouts = Garrofen.Business.Interfaces.Models.DocumentLayouts;
using Garrofen.Events;
using PriceItem = Garrofen.Business.Interfaces.Models.Reports.PriceItem;
using RateplanClosedItem = Garrofen.Business.Interfaces.Models.Reports.RateplanClosedItem;
using Garrofen.Business.Handlers.API;
using ServiceStack.Auth;
using Garrofen.Business.Requests;
using Garrofen.Airbnb.Models;
using Alert = Garrofen.Business.Interfaces.Models.Alert;
using Garrofen.Models;
using Garrofen.Api.Responses;
using Arrangement = Garrofen.Data.Models.Arrangement;
using Boekingstabel = Garrofen.Data.Models.Boekingstabel;
using Payment = Garrofen.Dto.Payment;
using Rateplan = Garrofen.Data.Models.Rateplan;
using Reservation = Garrofen.OTA.Classes.Definitions.Reservation;

namespace Garrofen.Business
{
    public partial class DIContainerConfiguration : IConfigureUnity
    {
        /// <summary>
        /// Only registers and never resolves, apart from the channel helper factory lambda, which
        /// resolves later whenever it is invoked. If it is called twice on the same container, each
        /// unguarded registration replaces its earlier twin, the two guarded ones are skipped the
        /// second time, and a new factory instance replaces the first.
        /// </summary>
        public void Configure(IUnityContainer container)
        {
            // The fallback DefaultConfiguration is registered only when no unnamed IConfiguration
            // mapping exists yet. RegisterSingleton makes every consumer that resolves
            // IConfiguration from this container share one DefaultConfiguration object, which is
            // created on first resolve.
            if (!container.IsRegistered<IConfiguration>())
                container.RegisterSingleton<IConfiguration, DefaultConfiguration>();

            // Controllers get no lifetime manager, so each resolve builds a new controller
            // together with a new set of its transient dependencies. State held in a controller
            // field lasts only as long as that one resolved instance.
            container.RegisterType<ICustomerController, CustomerController>();
            container.RegisterType<IAlertsController, AlertsController>();
            container.RegisterType<IPaymentController, PaymentController>();
            container.RegisterType<ILanguageController, LanguageController>();
            container.RegisterType<ICountryController, CountryController>();
            // Reservation work is split between this controller and the many reservation request
            // handlers further down. A consumer that takes IReservationController gets only the
            // controller, not the handlers, unless the controller's own constructor asks for them.
            container.RegisterType<IReservationController, ReservationController>();
            container.RegisterType<IDashboardController, DashboardController>();
            container.RegisterType<ISettingsController, SettingsController>();
            container.RegisterType<IBookingPeriodController, BookingPeriodController>();
            container.RegisterType<IAccommodationController, AccommodationController>();
            container.RegisterType<IAuditController, AuditController>();
            container.RegisterType<IExtraKostenController, ExtraKostenController>();
            container.RegisterType<ITaakDefinitieController, TaakDefinitieController>();
            container.RegisterType<IActionController, ActionController>();
            // The implementing class is spelled Airbnbcontroller with a lower-case c. Registration
            // goes by the type itself, so the spelling only matters when the class is referenced
            // in code.
            container.RegisterType<IAirbnbController, Airbnbcontroller>();
            container.RegisterType<IHolidayController, HolidayController>();
            container.RegisterType<IFeaturesController, FeaturesController>();
            container.RegisterType<IVatController, VatController>();
            // The interface is plural and the class singular (ICostsController to CostController).
            // A search by name must use both spellings to find the pair.
            container.RegisterType<ICostsController, CostController>();
            container.RegisterType<IPriceController, PriceController>();
            container.RegisterType<IBookkeepingController, BookkeepingController>();
            // This is the last plain controller mapping in the first group. More controllers, such
            // as account, user and report, are registered further down, and all of them follow the
            // same transient rule.
            container.RegisterType<IDocumentController, DocumentController>();

            //Processchannels
            container.RegisterType<IProcessChannelManager, TorController>("tor");
            // Channel managers share one interface and are told apart only by registration name,
            // from tor on the line above to local at the end of this block. Lookup needs
            // Resolve<IProcessChannelManager>(name), and this method makes no unnamed
            // IProcessChannelManager registration, so a nameless resolve of the interface has no
            // mapping here.
            container.RegisterType<IProcessChannelManager, CubilisController>("cubilis");
            container.RegisterType<IProcessChannelManager, SmartHotelController>("smarthotel");
            container.RegisterType<IProcessChannelManager, IcalController>("ical");
            container.RegisterType<IProcessChannelManager, WebHotelierController>("webhotelier");
            container.RegisterType<IProcessChannelManager, AtLeisureController>("atleisure");
            // The key contains a dot, booking.com, unlike the enum-derived name used for the
            // Booking.com channel helper further down. The two lookups therefore use different
            // strings for the same channel.
            container.RegisterType<IProcessChannelManager, BookingComController>("booking.com");
            container.RegisterType<IProcessChannelManager, AirbnbProcessChannelManager>("airbnb");
            // The key bookzoplatform maps to GarrofenPlatformController. Because the key and the
            // class name differ, a lookup has to use the exact key string.
            container.RegisterType<IProcessChannelManager, GarrofenPlatformController>("bookzoplatform");
            container.RegisterType<IProcessChannelManager, LocalDatabaseController>("local");


            // SmartHotelController is also reachable as an IProcessChannelManager under
            // smarthotel. The two registrations are independent and both transient, so resolving
            // through each one yields two separate objects.
            container.RegisterType<ISmartHotelController, SmartHotelController>();
            // ITDToolsController has a single unnamed mapping to TDToolsController.
            container.RegisterType<ITDToolsController, TDToolsController>();

            container.RegisterType<IArrangementController, ArrangementController>();
            container.RegisterType<ILegionellaDossierController, LegionellaDossierController>();
            // Mailchimp has this controller plus a nightly batch handler registered further down.
            // Both are transient, and neither is tied to the other by this configuration.
            container.RegisterType<IMailchimpController, MailchimpController>();


            // Fully qualified, which pins this registration to the class in
            // Garrofen.Business.Controllers.
            container.RegisterType<ICreatePaymentProvider, Garrofen.Business.Controllers.CreatePaymentProvider>();
            // The Interfaces. and Helpers. prefixes resolve relative to the enclosing
            // Garrofen.Business namespace. That pins Garrofen.Business.Interfaces.Helpers and
            // Garrofen.Business.Helpers types even if a same-named type is visible through a using
            // directive.
            container.RegisterType<Interfaces.Helpers.ICreateReserveringPlaceholders, Helpers.CreateReserveringPlaceholders>();
            // The nightly OTA update helper is transient like its neighbours, so each consumer
            // that resolves it gets a new instance.
            container.RegisterType<Interfaces.Helpers.IUpdateOtaNightly, Helpers.UpdateOtaNightly>();
            // The Mandrill helper and controller sit next to the three Mandrill request handlers
            // below. Each of these is a separate transient mapping.
            container.RegisterType<Interfaces.Helpers.IMandrillHelper, Helpers.MandrillHelper>();
            container.RegisterType<IMandrillController, MandrillController>();
            // Handlers.Dashboard is written out because Garrofen.Business.Handlers.Dashboard is
            // not among the using directives at the top. Without the prefix, the class name would
            // not bind.
            container.RegisterType<IHandleAsync<GetRevenuePerDayRequest, List<RevenuePerDay>>, Handlers.Dashboard.GetRevenuePerDayRequestHandler>();
            // Occupancy and revenue per day use different request types, so each resolves to its
            // own handler even though both return per-day lists.
            container.RegisterType<IHandleAsync<GetOccupancyPerDayRequest, List<OccupancyPerDay>>, Handlers.Dashboard.GetOccupancyPerDayRequestHandler>();
            // The three Mandrill handlers return bool for a send, string for a rendered template
            // and List<string> for template names. The result type is part of the key, so asking
            // for IHandleAsync<MandrillSendRequest, string> finds no mapping.
            container.RegisterType<IHandleAsync<MandrillSendRequest, bool>, Handlers.Mandrill.MandrillSendRequestHandler>();
            container.RegisterType<IHandleAsync<MandrillRenderTemplateRequest, string>, Handlers.Mandrill.MandrillRenderTemplateRequestHandler>();
            container.RegisterType<IHandleAsync<MandrillListTemplatesRequest, List<string>>, Handlers.Mandrill.MandrillListTemplatesRequestHandler>();
            // The hotel listing controller sits among the Mandrill entries but is unrelated to
            // them. A synchronous GetHotelListing handler that returns a string is registered
            // separately further down.
            container.RegisterType<IHotelListingController, HotelListingController>();
            // OTA
            container.RegisterType<IExternalIdHelper, Handlers.OTA.ExternalIdHelper>();
            // Both OTA helpers are bound to classes in Handlers.OTA, written with that prefix so
            // the class is found in Garrofen.Business.Handlers.OTA.
            container.RegisterType<IMergeSubcollections, Handlers.OTA.MergeSubcollections>();
            // ChannelmanagerCommand
            container.RegisterType<Interfaces.ChannelmanagerCommand.IHandleChannelmanagerCommand, ChannelmanagerCommand.HandleChannelManagerCommand>();
            // Interfaces and implementations sit in matching ChannelmanagerCommand namespaces. The
            // interface is the IHandle... name and the class carries the same name without the I.
            container.RegisterType<Interfaces.ChannelmanagerCommand.IHandleOtaUpdateCommand, ChannelmanagerCommand.HandleOtaUpdateCommand>();
            // DocumentGenerateCommand is both a namespace and a class here, hence
            // DocumentGenerateCommand.DocumentGenerateCommand. The interface namespace is spelled
            // DocumentsGenerateCommand, with an s, unlike the implementation's namespace.
            container.RegisterType<Interfaces.DocumentsGenerateCommand.IHandleDocumentGenerateCommand, DocumentGenerateCommand.DocumentGenerateCommand>();

            // ContainerControlledLifetimeManager keeps one ProvideHttpClient for this container
            // and its children, created on first resolve and shared by every consumer. Anything it
            // holds is shared across all callers.
            container.RegisterType<Interfaces.Helpers.IProvideHttpClient, Helpers.ProvideHttpClient>(new ContainerControlledLifetimeManager());

            // The single-argument IHandleAsync<GenerateDocumentRequest> has no result in its key.
            // It is a different service from any IHandleAsync<GenerateDocumentRequest, X>, and
            // callers can only await completion.
            container.RegisterType<IHandleAsync<GenerateDocumentRequest>, Handlers.Documents.GenerateDocumentRequestHandler>();
            // This is a synchronous handler with an int result. The request type's spelling,
            // GetOustandingAmount, is part of the closed generic key and must match exactly.
            container.RegisterType<IHandle<GetOustandingAmount, int>, GetOustandingAmountHandler>();

            // Api
            container.RegisterType<IHandleAsync<UpdatePriceRequest, bool>, UpdatePriceRequestHandler>();
            // PriceItem and RateplanClosedItem bind through using aliases to the
            // Interfaces.Models.Reports types. That makes these keys name those types rather than
            // any same-named type from the other imported namespaces.
            container.RegisterType<IHandleAsync<GetPricesRequest, List<PriceItem>>, GetPricesRequestHandler>();
            container.RegisterType<IHandleAsync<GetRateplanClosedRequest, List<RateplanClosedItem>>, GetRateplanClosedRequestHandler>();
            // Setting a closed state returns a bool, while reading returns the list above. The two
            // are separate request types and therefore separate handlers.
            container.RegisterType<IHandleAsync<SetRateplanClosedRequest, bool>, SetRateplanClosedRequestHandler>();

            // Reservation is aliased at the top to the OTA Definitions type. This handler's result
            // is that OTA reservation shape, not a Data.Models reservering.
            container.RegisterType<IHandleAsync<BuildReservationRequest, Reservation>, BuildReservationHandler>();
            // The extra reservation data comes from its own request and handler, separate from
            // BuildReservationHandler above. A consumer that needs both resolves both.
            container.RegisterType<IHandleAsync<GetExtraDataForReservationRequest, ExtraDataForReservation>, GetExtraDataForReservationRequestHandler>();
            // The result is IEnumerable<string>. A handler that declares List<string> would be a
            // different closed interface and would not match this key.
            container.RegisterType<IHandleAsync<GetMetaFieldValuesRequest,IEnumerable<string>>,GetMetaFieldValuesRequestHandler>();
            container.RegisterType<IHandleAsync<GetInboxReservationsRequest, IEnumerable<ReserveringenGroupedView>>, GetInboxReservationsRequestHandler>();
            // The value-tuple element names data, totalCount and groupByCounts are not part of the
            // runtime type. The handler only has to implement a tuple of
            // IEnumerable<ReserveringenGroupedView>, int? and List<GroupByCount> in that order,
            // and element order is what matters.
            container.RegisterType<IHandleAsync<GetReservationsRequest, (IEnumerable<ReserveringenGroupedView> data, int? totalCount, List<GroupByCount> groupByCounts)>, GetReservationsRequestHandler>();
            // Sending mail has no result type, so completion is the only signal a caller gets back
            // through this interface.
            container.RegisterType<IHandleAsync<GenerateAndSendEmailRequest>, GenerateAndSendEmailRequestHandler>();

            // The Keyplan and TapKey sync requests carry no result. A related TapKey lock lookup
            // with a List<BoundLock> result is registered separately further down.
            container.RegisterType<IHandleAsync<SyncKeyplanRequest>, SyncKeyplanRequestHandler>();
            container.RegisterType<IHandleAsync<SyncTapKeyRequest>, SyncTapKeyRequestHandler>();

            //WebHotelier
            container.RegisterType<IHandleAsync<UpdateRecentReservationsInWebhotelierRequest>, UpdateRecentReservationsInWebhotelierRequestHandler>();
            // Singular and plural import requests are distinct keys with distinct handlers. The
            // import request names use Webhoteliers with an s, while the update request names use
            // Webhotelier.
            container.RegisterType<IHandleAsync<ImportReservationFromWebhoteliersRequest>, ImportReservationFromWebhoteliersRequestHandler>();
            container.RegisterType<IHandleAsync<ImportReservationsFromWebhoteliersRequest>, ImportReservationsFromWebhoteliersRequestHandler>();
            container.RegisterType<IHandleAsync<UpdateRecentReservationInWebhotelierRequest>, UpdateRecentReservationInWebhotelierRequestHandler>();
            // The nightly availability push for this channel is a plain mapping. The channels
            // further down that use InjectionConstructor to pick a named manager are handled
            // differently.
            container.RegisterType<IHandleAsync<UpdateAvailabilityNightlyWebhotelierRequest>, UpdateAvailabilityNightlyWebhotelierRequestHandler>();

            // The feature flag validator is transient. A controller and a GetFeatureFlagsRequest
            // handler for feature flags are registered further down.
            container.RegisterType<IFeatureFlagValidator, FeatureFlagValidator>();

            //Tor
            container.RegisterType<IReadTorV3Reservations, Helpers.ReadTorV3Reservations>();



            // Account, user and login controllers form a second controller block. The same
            // transient rule applies as in the first block.
            container.RegisterType<IAccountController, AccountController>();
            container.RegisterType<IUserController, UserController>();
            container.RegisterType<ILoginController, LoginController>();
            container.RegisterType<IEmailController, EmailController>();
            container.RegisterType<ILicenceController, LicenceController>();
            // The rate plan controller is separate from the GetRateplanRequest and
            // GetCurrentRateplansRequest handlers below. Rateplan in those keys is aliased to
            // Data.Models.Rateplan.
            container.RegisterType<IRateplanController, RateplanController>();
            container.RegisterType<ITaskController, TaskController>();
            // The task executor provider is transient. Each resolve of IProvideTaskexecutor gives
            // a new ProvideTaskexecutor.
            container.RegisterType<Interfaces.Helpers.IProvideTaskexecutor, Helpers.ProvideTaskexecutor>();
            container.RegisterType<IReportController, ReportController>();
            container.RegisterType<IPostcodeController, PostcodeController>();
            container.RegisterType<IReviewController, ReviewController>();
            container.RegisterType<IConnectionController, ConnectionController>();
            container.RegisterType<IFeatureFlagController, FeatureFlagController>();
            // Feature flags are returned as IEnumerable<string>, and the key requires exactly that
            // result type.
            container.RegisterType<IHandleAsync<GetFeatureFlagsRequest, IEnumerable<string>>, GetFeatureFlagsRequestHandler>();

            // The service configuration helper is transient. The channel correction helper on the
            // next line is also transient and is bound through the Interfaces.Helpers prefix.
            container.RegisterType<IServiceConfigurationHelper, ServiceConfigurationHelper>();
            container.RegisterType<Interfaces.Helpers.IChannelCorrectionHelper, ChannelCorrectionHelper>();
            // The result type Garrofen.Dto.TOR.Partner is written in full because that namespace
            // is not among the using directives.
            container.RegisterType<IHandleAsync<GetAccommodationsInTorRequest, List<Garrofen.Dto.TOR.Partner>>, GetAccommodationsInTorHandler>();
            // The lock list for an account comes back as List<BoundLock>. This is separate from
            // the no-result TapKey sync request earlier in the method.
            container.RegisterType<IHandleAsync<GetTapKeyLocsForAccountRequest, List<BoundLock>>, GetTapKeyLocsForAccountRequestHandler>();
            container.RegisterType<IMessageController, MessageController>();

            // Responses Mobile API
            container.RegisterType<IDeltaUpdatesController, DeltaUpdatesController>();
            // Recent-reservation lookup for the mobile API sits beside the delta updates
            // controller. The GetDeltaUpdatesRequest handler that returns a DeltaUpdateResult is
            // registered further down.
            container.RegisterType<IHaveRecentReservations, HaveRecentReservations>();

            // Services
            container.RegisterType<IProvideFreeAccommodation, ProvideFreeAccommodation>();
            // System messages and free-accommodation lookups are transient services resolved by
            // interface.
            container.RegisterType<IAddGarrofenSystemMessage, AddGarrofenSystemMessage>();
            // Every consumer of IProvideCurrentTime shares one TimeProvider, because
            // RegisterSingleton creates it on first resolve for this container. The alias at the
            // top pins TimeProvider to Garrofen.Shared.TimeProvider, so no other type of that name
            // reachable through using System is picked up.
            container.RegisterSingleton<IProvideCurrentTime, TimeProvider>();
            // As a singleton, any state SleepPlaceService keeps is shared by every consumer that
            // resolves ISleepPlaceService from this container.
            container.RegisterSingleton<ISleepPlaceService, SleepPlaceService>();
            // The result type PostcodeAPI.Model.PostcodeArea is written with its namespace because
            // that namespace is not imported. The spaces before the closing brackets do not change
            // the call.
            container.RegisterType<IHandle<GetAdresByPostcodeRequest, PostcodeAPI.Model.PostcodeArea>, GetAdresByPostcodeHandler > ();
            // global:: pins Review, ReviewQuestion and ReviewResult to types in the global
            // namespace. This keeps them from binding to any same-named type under Garrofen.
            container.RegisterType<IHandleAsync<GetReviewsRequest, List<global::Review>>, GetReviewsRequestHandler>();
            container.RegisterType<IHandleAsync<GetReviewQuestionsRequest, List<global::ReviewQuestion>>, GetReviewQuestionsRequestHandler>();
            // The result is a reference Tuple<int, List<ReviewResult>>, not a value tuple. A
            // handler returning (int, List<ReviewResult>) would not match this key.
            container.RegisterType<IHandleAsync<GetReviewResultsRequest, Tuple<int, List<global::ReviewResult>>>, GetReviewResultsRequestHandler>();
            // SubmitReview returns a value tuple of bool and string. Element names, if any, are
            // not part of the match.
            container.RegisterType<IHandleAsync<SubmitReview, (bool, string)>, SubmitReviewHandler>();

            // OTA
            container.RegisterType<IOTAController, Controllers.OTAController>();
            // Garrofen.OTA.Classes.AccommodationsRequest is written in full so the key is the OTA
            // Classes type, whatever other AccommodationsRequest names the usings bring in.
            container.RegisterType<IHandleAsync<Garrofen.OTA.Classes.AccommodationsRequest, AccommodationsResponse>, AccommodationsRequestHandler>();
            // The OTA request handlers from here to MarkUpdateReceived each pair a request type
            // with its own response type. Resolving one requires naming both the request and the
            // response.
            container.RegisterType<IHandleAsync<ActionsRequest, ActionsResponse>, ActionsRequestHandler>();
            container.RegisterType<IHandleAsync<CostsRequest, CostsResponse>, CostsRequestHandler>();
            container.RegisterType<IHandleAsync<Garrofen.OTA.Classes.GuestsRequest, GuestsResponse>, GuestsRequestHandler>();
            container.RegisterType<IHandleAsync<ParkSettingsRequest, ParkSettingsResponse>, ParkSettingsRequestHandler>();
            container.RegisterType<IHandleAsync<RateplansRequest, RateplansResponse>, RateplansRequestHandler>();
            container.RegisterType<IHandleAsync<PricesRequest, PricesResponse>, PricesRequestHandler>();
            container.RegisterType<IHandleAsync<FeaturesRequest, FeaturesResponse>, FeaturesRequestHandler>();
            // GroupsRequest pairs with GroupResponse, singular, while the other OTA entries use
            // plural response names. The key must use GroupResponse as written.
            container.RegisterType<IHandleAsync<GroupsRequest, GroupResponse>, GroupsRequestHandler>();
            // This handler returns only bool. Its class name uses Price in the singular although
            // the request says Prices.
            container.RegisterType<IHandleAsync<RemoveNonExistingPricesRequest, bool>, RemoveNonExistingPriceHandler>();
            container.RegisterType<IHandleAsync<ReservationsRequest, ReservationsResponse>, ReservationsRequestHandler>();
            // This OTA ArrangementsRequest is written with its full namespace, and its result is
            // ArrangementsResponse. The unqualified ArrangementsRequest further down, with a
            // List<Arrangement> result, forms a separate key even if the short names coincide.
            container.RegisterType<IHandleAsync<Garrofen.OTA.Classes.ArrangementsRequest, ArrangementsResponse>, ArrangementsRequestHandler>();
            // GetUpdates returns a GetUpdatesResponse. Confirming receipt is the separate
            // MarkUpdateReceived request on the next line, which returns bool.
            container.RegisterType<IHandleAsync<Garrofen.OTA.Classes.GetUpdates, GetUpdatesResponse>, GetUpdatesRequestHandler>();
            container.RegisterType<IHandleAsync<MarkUpdateReceived, bool>, MarkUpdateReceivedHandler>();

            // The result is the OTA Definitions Guest, written in full to pin that type among any
            // other Guest types that may be visible.
            container.RegisterType<IHandleAsync<Garrofen.OTA.Classes.GetGuest, Garrofen.OTA.Classes.Definitions.Guest>, GetGuestHandler>();


            // License plate validation returns only bool. The sales check on the next line has no
            // result at all.
            container.RegisterType<IHandleAsync<AvutacValidateLicensePlateRequest, bool>, AvutacValidateLicensePlateRequestHandler>();
            container.RegisterType<IHandleAsync<CheckLightspeedSales>, CheckLightspeedSalesHandler>();
            // Api.Services resolves through the enclosing Garrofen namespaces. Both attachment
            // requests return the same List<Api.Services.Attachment> shape.
            container.RegisterType<IHandleAsync<GetAttachments, List<Api.Services.Attachment>>, GetAttachmentsHandler>();
            container.RegisterType<IHandleAsync<AddAttachment, List<Api.Services.Attachment>>, AddAttachmentMyReservationHandler>();
            // The upload token is returned as a plain string.
            container.RegisterType<IHandleAsync<GetSasTokenForUpload, string>, GetSasTokenForUploadHandler>();

            // Every platform update request here uses the single-argument IHandleAsync, so callers
            // await completion and get no result. The request namespace
            // Interfaces.Requests.OTA_Client is written in full because it is not imported, while
            // the handler namespace is.
            container.RegisterType<IHandleAsync<Garrofen.Business.Interfaces.Requests.OTA_Client.UpdateAccommodationToGarrofenPlatformRequest>, Handlers.OTA_Client.UpdateAccommodationToGarrofenPlatformHandler>();
            container.RegisterType<IHandleAsync<Garrofen.Business.Interfaces.Requests.OTA_Client.UpdateCostToGarrofenPlatformRequest>, Handlers.OTA_Client.UpdateCostToGarrofenPlatformHandler>();
            container.RegisterType<IHandleAsync<Garrofen.Business.Interfaces.Requests.OTA_Client.UpdateActionToGarrofenPlatformRequest>, Handlers.OTA_Client.UpdateActionToGarrofenPlatformHandler>();
            container.RegisterType<IHandleAsync<Garrofen.Business.Interfaces.Requests.OTA_Client.UpdateRateplanToGarrofenPlatformRequest>, Handlers.OTA_Client.UpdateRateplanToGarrofenPlatformHandler>();
            container.RegisterType<IHandleAsync<Garrofen.Business.Interfaces.Requests.OTA_Client.UpdatePriceToGarrofenPlatformRequest>, Handlers.OTA_Client.UpdatePriceToGarrofenPlatformHandler>();
            container.RegisterType<IHandleAsync<Garrofen.Business.Interfaces.Requests.OTA_Client.UpdateGuestToGarrofenPlatformRequest>, Handlers.OTA_Client.UpdateGuestToGarrofenPlatformHandler>();
            container.RegisterType<IHandleAsync<Garrofen.Business.Interfaces.Requests.OTA_Client.UpdateReservationToGarrofenPlatformRequest>, Handlers.OTA_Client.UpdateReservationToGarrofenPlatformHandler>();
            container.RegisterType<IHandleAsync<Garrofen.Business.Interfaces.Requests.OTA_Client.UpdateArrangementToGarrofenPlatformRequest>, Handlers.OTA_Client.UpdateArrangementToGarrofenPlatformHandler>();
            container.RegisterType<IHandleAsync<Garrofen.Business.Interfaces.Requests.OTA_Client.UpdateSettingsToGarrofenPlatformRequest>, Handlers.OTA_Client.UpdateSettingsToGarrofenPlatformHandler>();
            container.RegisterType<IHandleAsync<Garrofen.Business.Interfaces.Requests.OTA_Client.UpdateFeatureToGarrofenPlatformRequest>, Handlers.OTA_Client.UpdateFeatureToGarrofenPlatformHandler>();
            // Group updates close the set of platform push handlers, one per entity kind:
            // accommodation, cost, action, rate plan, price, guest, reservation, arrangement,
            // settings, feature and group.
            container.RegisterType<IHandleAsync<Garrofen.Business.Interfaces.Requests.OTA_Client.UpdateGroupToGarrofenPlatformRequest>, Handlers.OTA_Client.UpdateGroupToGarrofenPlatformHandler>();

            // Storing Airbnb tokens is a synchronous handler with no result. The Airbnb handlers
            // after it are asynchronous.
            container.RegisterType<IHandle<SetAirbnbTokens>, SetAirbnbTokensHandler>();
            // Listing retrieval returns List<AirbnbListing>, a type taken from
            // Garrofen.Airbnb.Models.
            container.RegisterType<IHandleAsync<GetAirbnbListings, List<AirbnbListing>>, GetListingsHandler>();
            container.RegisterType<IHandleAsync<ConnectAirbnbListing, bool>, ConnectAirbnbListingHandler>();
            container.RegisterType<IHandleAsync<CreateUpdateListingContent, string>, CreateUpdateListingContentHandler>();
            // Each listing settings request returns its own settings type: AvailabilitySetting,
            // ListingPriceSettings and ListingBookingSettings respectively.
            container.RegisterType<IHandleAsync<AirbnbListingAvailabilitySettings, AvailabilitySetting>, AirbnbListingAvailabilitySettingsHandler>();
            container.RegisterType<IHandleAsync<AirbnbListingPriceSettings, ListingPriceSettings>, AirbnbListingPriceSettingsHandler>();
            container.RegisterType<IHandleAsync<AirbnbListingBookingSettings, ListingBookingSettings>, AirbnbListingBookingSettingsHandler>();
            // Cancel and accept each return bool and are separate keys with separate handlers.
            container.RegisterType<IHandleAsync<CancelAirbnbReservationRequest, bool>, CancelAirbnbReservationRequestHandler>();
            container.RegisterType<IHandleAsync<AcceptAirbnbReservationRequest, bool>, AcceptAirbnbReservationRequestHandler>();

            // Master login returns a UserType, while regular login on the next line returns a
            // LoginResult.
            container.RegisterType<IHandleAsync<MasterLoginRequest, UserType>, MasterLoginHandler>();
            container.RegisterType<IHandleAsync<LoginRequest, LoginResult>, LoginHandler>();
            container.RegisterType<IHandleAsync<GetAccountRequest, AccountDto>, GetAccountRequestHandler>();
            // FetchAccountsRequest has an async handler and a sync handler that are different
            // classes. Which one a caller gets depends on whether it resolves IHandleAsync or
            // IHandle.
            container.RegisterType<IHandleAsync<FetchAccountsRequest, List<AccountDto>>, FetchAccountsHandlerAsync>();
            container.RegisterType<IHandle<FetchAccountsRequest, List<AccountDto>>, FetchAccountsHandler>();
            // The same split applies to users: FetchUsersAsyncHandler for async and
            // FetchUsersHandler for sync.
            container.RegisterType<IHandleAsync<FetchUsersRequest, List<UserDto>>, FetchUsersAsyncHandler>();
            container.RegisterType<IHandle<FetchUsersRequest, List<UserDto>>, FetchUsersHandler>();
            container.RegisterType<IHandleAsync<EditAccountRequest>, EditAccountHandler>();
            // Adding a database is async with no result, while creating one on a later line is a
            // synchronous IHandle with no result.
            container.RegisterType<IHandleAsync<AddDatabaseRequest>, AddDatabaseHandler>();
            container.RegisterType<IHandleAsync<SaveDatabaseAccessReasonRequest>, SaveDatabaseAccessReasonRequestHandler>();
            // Creating a database is a synchronous IHandle with no result, so the caller gets no
            // value back to inspect.
            container.RegisterType<IHandle<CreateDatabaseRequest>, CreateDatabaseHandler>();
            container.RegisterType<IHandle<CleanLoginsRequest>, CleanLoginsHandler>();
            container.RegisterType<IHandleAsync<FetchUserRequest, UserDto>, FetchUserHandler>();
            container.RegisterType<IHandleAsync<EditUserRequest>, EditUserHandler>();
            // Password reset returns a ResetPasswordResult. Password change returns a
            // ChangePasswordResult.
            container.RegisterType<IHandleAsync<ResetPasswordRequest, ResetPasswordResult>, ResetPasswordHandler>();
            // ChangePasswordRequest is served by ChangePasswordHandler when resolved as
            // IHandleAsync, and by ChangePasswordRequestHandler, a different class, when resolved
            // as IHandle.
            container.RegisterType<IHandleAsync<ChangePasswordRequest, ChangePasswordResult>, ChangePasswordHandler>();
            container.RegisterType<IHandle<ChangePasswordRequest, ChangePasswordResult>, ChangePasswordRequestHandler>();
            container.RegisterType<IHandle<GetHotelListingRequest, string>, GetHotelListing>();
            // One class, GetAllAlertsRequestHandler, backs both the async and the sync key. Each
            // resolve still creates its own transient instance.
            container.RegisterType<IHandleAsync<GetAllAlertsRequest, IEnumerable<Alert>>, GetAllAlertsRequestHandler>();
            container.RegisterType<IHandle<GetAllAlertsRequest, IEnumerable<Alert>>, GetAllAlertsRequestHandler>();

            // The message parser factory is transient, so each consumer gets its own factory
            // instance.
            container.RegisterType<IMessageParserFactory, MessageParserFactory>();
            // Check-in, check-out, cleaning-ready and codes-received are synchronous requests with
            // no result. ConfirmcodesRecievedRequest keeps that spelling in its key.
            container.RegisterType<IHandle<CheckinReservationRequest>, CheckinReservationRequestHandler>();
            container.RegisterType<IHandle<CheckoutReservationRequest>, CheckoutReservationRequestHandler>();
            container.RegisterType<IHandle<CleaningReadyRequest>, CleaningReadyRequestHandler>();
            container.RegisterType<IHandle<ConfirmcodesRecievedRequest>, ConfirmcodesRecievedRequestHandler>();
            // This handler returns a reference Tuple of one Reservering and an
            // IEnumerable<Reservering>.
            container.RegisterType<IHandleAsync<CheckInCheckOutReservationRequest, Tuple<Reservering, IEnumerable<Reservering>>>, CheckInCheckOutReservationRequestHandler>();
            // Support access and email verification checks return bool.
            container.RegisterType<IHandleAsync<GiveSupportAccessRequest, bool>, GiveSupportAccessHandler>();
            container.RegisterType<IHandleAsync<CheckUserEmailVerified, bool>, CheckUserEmailVerifiedHandler>();
            container.RegisterType<IHandleAsync<SendPasswordChange, bool>, SendPasswordChangeHandler>();
            // VerifyUser is synchronous with a bool result, unlike the async user checks around
            // it.
            container.RegisterType<IHandle<VerifyUser,bool>,VerifyUserHandler>();
            container.RegisterType<IHandleAsync<UpdateCustomerMailing, bool>, UpdateCustomerMailingHandler>();
            container.RegisterType<IHandleAsync<UpdateSupportAccessRequest, bool>, UpdateSupportAccessRequestHandler>();
            // Start, complete, card confirmation and status check all return PaymentResult but are
            // distinct request keys. The terminal request on a later line returns the separate
            // PaymentResultCCVTerminal type.
            container.RegisterType<IHandleAsync<StartPaymentRequest, PaymentResult>, StartPaymentRequestHandler>();
            container.RegisterType<IHandleAsync<CompletePaymentRequest, PaymentResult>, CompletePaymentRequestHandler>();
            container.RegisterType<IHandleAsync<ConfirmCreditCardRequest, PaymentResult>, ConfirmCreditCardRequestHandler>();
            container.RegisterType<IHandleAsync<CheckPaymentRequest, PaymentResult>, CheckPaymentRequestHandler>();
            container.RegisterType<IHandleAsync<CCVTerminalRequest, PaymentResultCCVTerminal>, CCVTerminalHandler>();
            // The plural database request returns List<DatabaseDto>, and the singular one returns
            // a single DatabaseDto.
            container.RegisterType<IHandleAsync<GetDatabasesRequest, List<DatabaseDto>>, GetDatabasesRequestHandler>();
            container.RegisterType<IHandleAsync<GetDatabaseRequest, DatabaseDto>, GetDatabaseRequestHandler>();
            // Refresh and logout of a database each return bool.
            container.RegisterType<IHandleAsync<RefreshDatabaseRequest, bool>, RefreshDatabaseRequestHandler>();
            container.RegisterType<IHandleAsync<LogoutDatabaseRequest, bool>, LogoutDatabaseRequestHandler>();
            // Delta updates are served by this handler, which returns a DeltaUpdateResult.
            container.RegisterType<IHandleAsync<GetDeltaUpdatesRequest, DeltaUpdateResult>, GetDeltaUpdatesRequestHandler>();
            // The report handlers from here to GetAllTaakDefenitiesRequest are synchronous and
            // bound through the Handlers.Reports prefix, each with its own result shape. The Cbs
            // and EigenGebruik result types resolve through using aliases to
            // Interfaces.Models.Reports.
            container.RegisterType<IHandle<BtwReportRequest, List<BtwReportPlaceholder>>, Handlers.Reports.BtwReportRequestHandler>();
            container.RegisterType<IHandle<GetAdressenlijstKlantenRequest, List<KlantPlaceholder>>, Handlers.Reports.GetAdressenlijstKlantenRequestHandler>();
            container.RegisterType<IHandle<GetCbsEnqueteRapportRequest, List<CbsRapportRegel>>, Handlers.Reports.GetCbsEnqueteRapportRequestHandler>();
            // Bezettingsoverzicht and BezettingsgraadTotaal are single objects, not lists, so
            // callers get one aggregate per request.
            container.RegisterType<IHandle<GetBezettingsoverzichtRequest, Bezettingsoverzicht>, Handlers.Reports.GetBezettingsoverzichtRequestHandler>();
            container.RegisterType<IHandle<GetBezettingsgraadRequest, BezettingsgraadTotaal>, Handlers.Reports.GetBezettingsgraadRequestHandler>();
            container.RegisterType<IHandle<GetEigenGebruikOverzichtRequest, List<EigenGebruikGroep>>, Handlers.Reports.GetEigenGebruikOverzichtRequestHandler>();
            container.RegisterType<IHandle<GetOmzetlijstEigenarenRequest, List<EigenarenOmzet>>, Handlers.Reports.GetOmzetlijstEigenarenRequestHandler>();
            container.RegisterType<IHandle<GetAlleReserveringenRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetAlleReserveringenRequestHandler>();
            container.RegisterType<IHandle<BetalingenReportPlaceholderRequest, List<BetalingenReportPlaceholder>>, Handlers.Reports.BetalingenReportPlaceholderRequestHandler>();
            container.RegisterType<IHandle<BetalingenPerDagReportPlaceholderRequest, List<BetalingenPerDagPlaceholder>>, Handlers.Reports.BetalingenPerDagReportPlaceholderRequestHandler>();
            // The cleaning list report returns a single SchoonmaaklijstAccommodaties object, while
            // the hotel cleaning list registered further down returns a list.
            container.RegisterType<IHandle<GetSchoonmaaklijstAccommodatiesRequest, SchoonmaaklijstAccommodaties>, Handlers.Reports.GetSchoonmaaklijstAccommodatiesRequestHandler>();
            container.RegisterType<IHandle<GetTakenLijstReportRequest, List<TaakLijstItem>>, Handlers.Reports.GetTakenLijstReportRequestHandler>();
            // The request name keeps the spelling Defenities, and the result is
            // List<TaakDefinitie>.
            container.RegisterType<IHandle<GetAllTaakDefenitiesRequest, List<TaakDefinitie>>, Handlers.Reports.GetAllTaakDefenitiesRequestHandler>();


            //Helpers
            container.RegisterType<Interfaces.Helpers.IAccommodatiePlaceholderHelper, Helpers.AccommodatiePlaceholderHelper>();
            // The placeholder helpers from here on build the objects used to fill document fields.
            // Each is transient, and they are resolved by interface.
            container.RegisterType<IAirbnbHelper, AirbnbHelper>();
            // The implementation class is named KlantPlaceholderHelperImp, not
            // KlantPlaceholderHelper.
            container.RegisterType<IKlantPlaceholderHelper, KlantPlaceholderHelperImp>();
            container.RegisterType<IActiePlaceHolderHelper, ActiePlaceHolderHelper>();
            container.RegisterType<IArrangementPlaceHolderHelper, ArrangementPlaceHolderHelper>();
            container.RegisterType<IKostenPlaceholderHelper, KostenPlaceholderHelper>();
            container.RegisterType<IReserveringlijstPlaceholderHelper, ReserveringlijstPlaceholderHelper>();
            container.RegisterType<Interfaces.Helpers.ICreateReserveringPlaceholders, Helpers.CreateReserveringPlaceholders>();
            // The rich edit document server helper is one per container, created on first resolve
            // and shared by all consumers. Anything it holds, such as a document server, is shared
            // across every caller of this container.
            container.RegisterType<Interfaces.Helpers.IRichEditDocumentServerHelper, Helpers.RichEditDocumentServerHelper>(new ContainerControlledLifetimeManager());
            container.RegisterType<IWisselLijstHelper, Helpers.WisselLijstHelper>();
            container.RegisterType<ISchoonmaakLijstHelper, SchoonmaakLijstHelper>();
            // The custom report splitter is transient like the other helpers in this block.
            container.RegisterType<ICustomRapportageSplitter, CustomRapportageSplitter>();
            container.RegisterType<ITaakPlaceholderHelper, TaakPlaceholderHelper>();
            container.RegisterType<IDocumentHelper, DocumentHelper>();
            // The guard lets a host supply its own IUpdateChannelsHelper by registering it first.
            // Otherwise InjectionConstructor(typeof(IUnityContainer)) makes Unity use the
            // UpdateChannelsHelper constructor that takes only the container, and Unity supplies
            // the container doing the resolve for that parameter.
            if (!container.IsRegistered<IUpdateChannelsHelper>())
                container.RegisterType<IUpdateChannelsHelper, Helpers.UpdateChannelsHelper>(new InjectionConstructor(typeof(IUnityContainer)));


            // Reading blocked periods is synchronous and returns AccommodatieBlokkering rows.
            // Updating a blocked period is async and returns an int.
            container.RegisterType<IHandle<GetBlockedPeriodsRequest, List<AccommodatieBlokkering>>, Handlers.GetBlockedPeriodsHandler>();
            container.RegisterType<IHandleAsync<UpdateBlockedPeriodRequest, int>, Handlers.UpdateBlockedPeriodRequestHandler>();

            // Departures and arrivals-with-stays are separate requests with different result row
            // types, DepartureData and ReservationData.
            container.RegisterType<IHandleAsync<GetCurrentDeparturesRequest, List<DepartureData>>, GetCurrentDeparturesHandler>();
            container.RegisterType<IHandleAsync<GetCurrentArrivalsAndStaysRequest, List<ReservationData>>, GetCurrentArrivalsAndStaysHandler>();

            // The attachment (Bijlage) handlers split into list, owner list, open-for-owner
            // returning a string, and the raw byte[] fetch registered a few lines down.
            container.RegisterType<IHandleAsync<GetBijlagenRequest, List<Bijlage>>, GetBijlagenRequestHandler>();
            container.RegisterType<IHandleAsync<GetBijlagenForOwnerRequest, List<Bijlage>>, GetBijlagenForOwnerRequestHandler>();
            container.RegisterType<IHandleAsync<OpenBijlageForOwnerRequest, string>, OpenBijlageForOwnerRequestHandler>();
            container.RegisterType<IHandleAsync<OpenDocumentForOwnerRequest, string>, OpenDocumentForOwnerRequestHandler>();
            // Owner authentication is synchronous and returns a ServiceStack IAuthSession.
            container.RegisterType<IHandle<AuthenticateOwnerRequest, IAuthSession>, AuthenticateOwnerRequestHandler>();
            // Processing a connected owner returns the List<KlantView> for that owner.
            container.RegisterType<IHandleAsync<ProcessConnectedOwnerRequest, List<KlantView>>, ProcessConnectedOwnerRequestHandler>();

            // The attachment content comes back as a byte array held fully in memory.
            container.RegisterType<IHandleAsync<GetBijlageRequest, byte[]>, GetBijlageRequestHandler>();
            container.RegisterType<IHandleAsync<GetReservationsByStatusRequest, IEnumerable<ReserveringenView>>, GetReservationsByStatusRequestHandler>();
            container.RegisterType<IHandleAsync<GetHolidaysRequest, IEnumerable<Vakantie>>, GetHolidaysRequestHandler>();
            container.RegisterType<IHandleAsync<NewReservationsRequest, List<Reservering>>, NewReservationsHandler>();
            // User rights are returned as a single UserRightDto.
            container.RegisterType<IHandleAsync<GetUserRightsRequest, UserRightDto>, GetUserRightsRequestHandler>();

            container.RegisterType<IHandleAsync<GetAnalyseGroupsRequest, IEnumerable<AnalyseGroup>>, Handlers.Reports.GetAnalyseGroupsRequestHandler>();
            container.RegisterType<IHandle<GetAnalyseRequest, List<Analyse>>, Handlers.Reports.GetAnalyseRequestHandler>();
            // The report handler returns a DevExpress XtraReport, written fully qualified because
            // DevExpress is not imported.
            container.RegisterType<IHandleAsync<GetReportRequest, DevExpress.XtraReports.UI.XtraReport>, GetReportRequestHandler>();
            container.RegisterType<IHandleAsync<GetCustomerByOpenIdRequest, Klant>, GetCustomerByOpenIdRequestHandler>();

            // This unqualified ArrangementsRequest returns List<Arrangement>, with Arrangement
            // aliased to Data.Models.Arrangement. It is a separate key from the OTA
            // ArrangementsRequest registered earlier.
            container.RegisterType<IHandleAsync<ArrangementsRequest, List<Arrangement>>, ArrangementsHandler>();
            container.RegisterType<IHandle<ArrangementByIDRequest, Arrangement>, ArrangementByIDHandler>();
            // Dto.ArrangementMonth resolves to Garrofen.Dto.ArrangementMonth through the enclosing
            // namespace.
            container.RegisterType<IHandleAsync<GetAvailableArrangementPeriodsRequest, List<Dto.ArrangementMonth>>, GetAvailableArrangementPeriodsHandler>();
            // Each available arrangement comes paired with a ReserveringRegel in a reference
            // Tuple.
            container.RegisterType<IHandleAsync<GetAvailableArrangementsRequest, IEnumerable<Tuple<Arrangement, ReserveringRegel>>>, GetAvailableArrangementsRequestHandler>();

            // Generating tasks returns List<Taak>, while executing them returns nothing. Both
            // handlers live in Handlers.Taken.
            container.RegisterType<IHandleAsync<GenerateTasksRequest, List<Taak>>, Handlers.Taken.GenerateTasksRequestHandler>();
            container.RegisterType<IHandleAsync<ExecuteTasksRequest>, Handlers.Taken.ExecuteTasksRequestHandler>();

            // These four send handlers live in the Helpers namespace, not in Handlers, and each
            // returns a TaskResult.
            container.RegisterType<IHandleAsync<SendBriefRequest, TaskResult>, Helpers.SendBriefRequestHandler>();
            container.RegisterType<IHandleAsync<SendConfirmationRequest, TaskResult>, Helpers.SendConfirmationRequestHandler>();
            container.RegisterType<IHandleAsync<SendInvoiceRequest, TaskResult>, Helpers.SendInvoiceRequestHandler>();
            container.RegisterType<IHandleAsync<SendReportRequest, TaskResult>, Helpers.SendReportRequestHandler>();

            // External sync requests mix async and sync handlers. The Hcontrol and Cat syncs are
            // synchronous IHandle, and the others are IHandleAsync, so a caller must resolve the
            // matching form.
            container.RegisterType<IHandleAsync<SyncFacility2Request>, Handlers.SyncFacility2Handler>();
            container.RegisterType<IHandle<SyncHcontrolRequest>, Handlers.SyncHcontrolRequestHandler>();
            container.RegisterType<IHandle<SyncCatRequest>, Handlers.SyncCatRequestHandler>();
            container.RegisterType<IHandleAsync<SyncStEnDRequest>, Handlers.SyncStEnDRequestHandler>();
            container.RegisterType<IHandleAsync<SyncLegionellaRequest>, Handlers.SyncLegionellaRequestHandler>();

            // The nightly Mailchimp batch has no result and is bound to
            // Handlers.Mailchimp.MailchimpNightlyBatch.
            container.RegisterType<IHandleAsync<MailchimpNightlyBatchRequest>, Handlers.Mailchimp.MailchimpNightlyBatch>();

            // Current reservations and arrivals are returned synchronously as List<Reservering>.
            container.RegisterType<IHandle<CurrentReservationsAndArrivalsRequest, List<Reservering>>, CurrentReservationsAndArrivalsRequestHandler>();

            // GetOutstandingCostsHandler backs both the async and the sync key. The V2 request
            // uses a different handler and returns CostOutstandingReport rows.
            container.RegisterType<IHandleAsync<GetOutstandingCosts, List<CostOutstanding>>, GetOutstandingCostsHandler>();
            container.RegisterType<IHandle<GetOutstandingCosts, List<CostOutstanding>>, GetOutstandingCostsHandler>();
            container.RegisterType<IHandle<GetOutstandingCostsV2, List<CostOutstandingReport>>, GetOutstandingCostsV2Handler>();


            // The customer handlers are mostly synchronous. Creating a customer returns the stored
            // Klant, and a customer code is a string.
            container.RegisterType<IHandle<CreateCustomerRequest, Klant>, CreateCustomerHandler>();
            container.RegisterType<IHandle<NextCustomerCodeRequest, string>, NextCustomerCodeHandler>();
            container.RegisterType<IHandle<GetCountryByNameRequest, Land>, GetCountryByNameHandler>();
            container.RegisterType<IHandle<FetchByIDRequest, Klant>, FetchByIDHandler>();
            // The code existence check returns bool, and the next customer code on the line above
            // is a string.
            container.RegisterType<IHandle<CustomerCodeExistsRequest, bool>, CustomerCodeExistsHandler>();
            // UpdateCustomerHandler backs both the sync and the async key for
            // UpdateCustomerRequest.
            container.RegisterType<IHandle<UpdateCustomerRequest, Klant>, UpdateCustomerHandler>();
            container.RegisterType<IHandleAsync<UpdateCustomerRequest,Klant>, UpdateCustomerHandler>();
            // Payment is aliased at the top to Garrofen.Dto.Payment, so the result is the DTO
            // type.
            container.RegisterType<IHandleAsync<UpdatePaymentRequest, Payment>, UpdatePaymentRequestHandler>();

            // Reports (Charts)
            container.RegisterType<IHandle<GetBoekingstabelRequest, List<Boekingstabel>>, GetBoekingstabelRequestHandler>();
            // GetBoekingsstandHandler serves both GetBoekingStandRequest and
            // GetTargetPerTypeRequest. Each key resolves a new instance of that one class.
            container.RegisterType<IHandle<GetBoekingStandRequest, List<Boekingsstand>>, Handlers.Reports.GetBoekingsstandHandler>();
            // The pickup report returns List<Pickup> and is bound through the Handlers.Reports
            // prefix.
            container.RegisterType<IHandle<GetPickupReportRequest, List<Pickup>>, Handlers.Reports.GetPickupReportHandler>();

            container.RegisterType<IHandle<GetTargetPerTypeRequest, List<Boekingsstand>>, Handlers.Reports.GetBoekingsstandHandler>();
            // Revenue progression returns a single OmzetVerloop object.
            container.RegisterType<IHandle<GetOmzetverloopRequest, OmzetVerloop>, Handlers.Reports.GetOmzetverloopHandler>();

            // The reservation list reports from here to the invoiced-costs report each have their
            // own request type, and all but the tourist tax report return
            // List<ReserveringPlaceholder>. ReserveringPlaceholder is aliased to the
            // Interfaces.Models.Reports type.
            container.RegisterType<IHandle<GetAankomendeKlantenRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetAankomendeKlantenRequestHandler>();
            container.RegisterType<IHandle<GetVertrekkendeKlantenRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetVertrekkendeKlantenRequestHandler>();
            container.RegisterType<IHandle<GetAanwezigheidslijstRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetAanwezigheidslijstRequestHandler>();
            container.RegisterType<IHandle<GetReserveringenOpenstaandRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetReserveringenOpenstaandRequestHandler>();
            container.RegisterType<IHandle<GetReserveringenMetAlleenAanbetalingRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetReserveringenMetAlleenAanbetalingRequestHandler>();
            container.RegisterType<IHandle<GetReserveringenZonderBetalingRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetReserveringenZonderBetalingRequestHandler>();
            container.RegisterType<IHandle<GetReserveringenVerstrekenBetalingsTermijnRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetReserveringenVerstrekenBetalingsTermijnRequestHandler>();
            container.RegisterType<IHandle<GetReserveringenVerstrekenRestBetalingsTermijnRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetReserveringenVerstrekenRestBetalingsTermijnRequestHandler>();
            container.RegisterType<IHandle<GetReserveringenNietGefactuureerdRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetReserveringenNietGefactuureerdRequestHandler>();
            container.RegisterType<IHandle<GetAlleFacturenEnAnnuleringenRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetAlleFacturenEnAnnuleringenRequestHandler>();
            container.RegisterType<IHandle<GetOpenstaandeFacturenRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetOpenstaandeFacturenRequestHandler>();
            container.RegisterType<IHandle<GetVervallenFacturenRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetVervallenFacturenRequestHandler>();
            container.RegisterType<IHandle<GetEindafrekeningenRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetEindafrekeningenRequestHandler>();
            container.RegisterType<IHandle<GetAankomstKostenRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetAankomstKostenRequestHandler>();
            container.RegisterType<IHandle<GetVertrekKostenRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetVertrekKostenRequestHandler>();
            // The tourist tax report returns List<ToeristenBelastingAangifte>.
            container.RegisterType<IHandle<GetToeristenBelastingAangifteRequest, List<ToeristenBelastingAangifte>>, Handlers.Reports.GetToeristenBelastingAangifteRequestHandler>();
            container.RegisterType<IHandle<GetReserveringenFacturenGefactureerdeKostenRequest, List<ReserveringPlaceholder>>, Handlers.Reports.GetReserveringenFacturenGefactureerdeKostenRequestHandler>();
            // The change list handler is not prefixed with Handlers.Reports, so it binds through
            // the using directives, and it returns a single WisselLijst.
            container.RegisterType<IHandle<GetWisselLijstRequest, WisselLijst>, GetWisselLijstRequestHandler>();


            // Analysis by id returns one Analyse, while the analysis request registered earlier
            // returns a list.
            container.RegisterType<IHandle<GetAnalyseByIdRequest, Analyse>, GetAnalyseByIdRequestHandler>();
            // The hotel cleaning list returns a list of SchoonmaaklijstHotelPlaceholder.
            container.RegisterType<IHandle<SchoonmaaklijstHotelPlaceholderRequest, List<SchoonmaaklijstHotelPlaceholder>>, Handlers.Reports.SchoonmaaklijstHotelPlaceholderRequestHandler>();
            // GarrofenOnline
            container.RegisterType<IHandleAsync<GetReservationRequest, Reservering>, GetReservationRequestHandler>();
            // Guest lookup by internal id returns a Klant.
            container.RegisterType<IHandle<GetGuestByInternalIdRequest, Klant>, GetGuestByInternalIdRequestHandler>();
            // The synchronous arrangement and standard cost lookups return IEnumerable, not List.
            container.RegisterType<IHandle<GetAllArrangementenRequest, IEnumerable<Arrangement>>, GetAllArrangementenRequestHandler>();
            container.RegisterType<IHandle<GetAllStandardCostsRequest, IEnumerable<ExtraKosten>>, GetAllStandardCostsRequestHandler >();
            // Adding a reservation is synchronous and returns the Reservering.
            container.RegisterType<IHandle<AddReservationRequest, Reservering>, AddReservationRequestHandler>();

            // DocumentLayouts is aliased to Interfaces.Models.DocumentLayouts, and the single
            // document result is the Interfaces.Models.Document type.
            container.RegisterType<IHandleAsync<GetDocumentLayoutsRequest, DocumentLayouts>, GetDocumentLayoutsRequestHandler>();
            container.RegisterType<IHandleAsync<GetDocumentRequest, Interfaces.Models.Document>, GetDocumentRequestHandler>();
            // Requesting a document and requesting an email send have no result.
            container.RegisterType<IHandleAsync<RequestDocumentRequest>, RequestDocumentRequestHandler>();
            container.RegisterType<IHandleAsync<RequestSendEmailRequest>, RequestSendEmailRequestHandler>();


            // Customer deletion returns bool.
            container.RegisterType<IHandle<DeleteCustomerRequest, bool>, DeleteCustomerHandler>();
            // FindReservationsRequest has an async class, FindReservationsRequestAsync, and a sync
            // class, FindReservationsRequestHandler.
            container.RegisterType<IHandleAsync<FindReservationsRequest, List<Reservering>>, FindReservationsRequestAsync>();
            container.RegisterType<IHandle<FindReservationsRequest, List<Reservering>>,FindReservationsRequestHandler>();
            // Online.Models resolves through the enclosing Garrofen namespaces, and the result is
            // a list of ReservationBaseInfo.
            container.RegisterType<IHandleAsync<GetReservationsForOnlineCheckin, List<Online.Models.ReservationBaseInfo>>, GetReservationsForOnlineCheckinHandler>();
            // The last change date is nullable, so the handler can report that no date exists.
            container.RegisterType<IHandleAsync<GetLastReservationChangeDate,DateTime?>, GetLastReservationChangeDateHandler>();
            container.RegisterType<IHandleAsync<GetReservationForOnlineCheckinRequest, ReserveringPlaceholder>, GetReservationForOnlineCheckinRequestHandler>();
            // Only the V2 update request is registered for online check-in updates, and it returns
            // the updated ReserveringPlaceholder.
            container.RegisterType<IHandleAsync<UpdateReservationForOnlineCheckinRequestV2, ReserveringPlaceholder>, UpdateReservationForOnlineCheckinRequestHandlerV2>();
            container.RegisterType<IHandleAsync<GetFeaturesRequest, List<Kenmerk>>, GetFeaturesHandler>();
            container.RegisterType<IHandleAsync<AllCountriesRequest, List<Land>>, AllCountriesHandler>();
            container.RegisterType<IHandleAsync<AllLanguagesRequest, List<Taal>>, AllLanguagesHandler>();
            // Interfaces.ParkInfo is the Garrofen.Business.Interfaces type, pinned with that
            // prefix.
            container.RegisterType<IHandleAsync<GetParkInfoRequest, List<Interfaces.ParkInfo>>, GetParkInfoRequestHandler>();
            container.RegisterType<IHandle<GetPrintFields, List<PrintField>>, GetPrintFieldsHandler>();
            container.RegisterType<IHandleAsync<GetOnlineAcceptanceTermsRequest, List<OnlineAcceptanceTerms>>, GetOnlineAcceptanceTermsRequestHandler>();
            // The platform client check is synchronous and returns bool.
            container.RegisterType<IHandle<IsGarrofenPlatformClientRequest, bool>, IsGarrofenPlatformClientHandler>();


            // Each of the three settings handlers serves its request through both the async key
            // and the sync key on the following lines. The three results differ: InstellingBase,
            // Instelling and InstellingenOnline.
            container.RegisterType<IHandleAsync<GetSettingsRequest, InstellingBase>, GetSettingsRequestHandler>();
            container.RegisterType<IHandleAsync<GetSettingsExtendedRequest, Instelling>, GetSettingsExtendedRequestHandler>();
            container.RegisterType<IHandleAsync<GetSettingsOnlineRequest, InstellingenOnline>, GetSettingsOnlineRequestHandler>();

            container.RegisterType<IHandle<GetSettingsRequest, InstellingBase>, GetSettingsRequestHandler>();
            container.RegisterType<IHandle<GetSettingsExtendedRequest, Instelling>, GetSettingsExtendedRequestHandler>();
            container.RegisterType<IHandle<GetSettingsOnlineRequest, InstellingenOnline>, GetSettingsOnlineRequestHandler>();

            // Availability returns List<Availability>. The free period requests return bookings
            // with cost attached.
            container.RegisterType<IHandleAsync<GetAvailabilityRequest, List<Availability>>, GetAvailabilityRequestHandler>();
            container.RegisterType<IHandleAsync<GetFreePeriodsRequest, List<BoekingsTabelWithCost>>, GetFreePeriodsHandler>();
            // The Melrevan variant of the free periods request has its own request type and
            // handler but the same result type.
            container.RegisterType<IHandleAsync<GetFreePeriodsMelrevanRequest, List<BoekingsTabelWithCost>>, GetFreePeriodsMelrevanHandler>();            
            container.RegisterType<IHandleAsync<GetFreeObjectsRequest, List<FreeObject>>, GetFreeObjectsHandler>();
            // GetBookedPeriodsRequest uses GetBookedPeriodsHander for async and
            // GetBookedPeriodsHanderNormal for sync, both spelled Hander.
            container.RegisterType<IHandleAsync<GetBookedPeriodsRequest, List<BookedPeriod>>, GetBookedPeriodsHander>();
            container.RegisterType<IHandle<GetBookedPeriodsRequest, List<BookedPeriod>>, GetBookedPeriodsHanderNormal>();

            // Dto.PriceDefinition resolves to Garrofen.Dto.PriceDefinition.
            container.RegisterType<IHandleAsync<GetPriceDefinitionRequest, List<Dto.PriceDefinition>>, GetPriceDefinitionsHandler>();

            // Bookable months are returned as DateTime values. Bookable periods use
            // Dto.BookablePeriod.
            container.RegisterType<IHandleAsync<GetBookableMonthsRequest, List<DateTime>>, GetBookableMonthsHandler>();
            container.RegisterType<IHandleAsync<GetBookablePeriodsRequest, List<Dto.BookablePeriod>>, GetBookablePeriodsRequestHandler>();
            // GetAllGroupsRequest uses GetGroupsAsyncHandler for async and GetAllGroupsHandler for
            // sync.
            container.RegisterType<IHandleAsync<GetAllGroupsRequest, List<ReserveringGroep>>, GetGroupsAsyncHandler>();
            container.RegisterType<IHandle<GetAllGroupsRequest, List<ReserveringGroep>>, GetAllGroupsHandler>();            
            // The accommodations result pairs the list with an int in a reference Tuple. The async
            // and sync keys use two different classes, both spelled Accommdations.
            container.RegisterType<IHandleAsync<GetAccommodationsRequest, Tuple<List<Accommodatie>, int>>, GetAccommdationsHandlerAsync>();
            container.RegisterType<IHandle<GetAccommodationsRequest, Tuple<List<Accommodatie>, int>>, GetAccommdationsHandler>();
            // The single-accommodation request also has separate async and sync classes.
            container.RegisterType<IHandleAsync<GetAccommodationRequest, Accommodatie>, GetAccommdationHandlerAsync>();
            container.RegisterType<IHandle<GetAccommodationRequest, Accommodatie>, GetAccommdationHandler>();
            container.RegisterType<IHandle<GetAccommodationsReservationRequest, List<Accommodatie>>, GetAccommodationsReservationRequestHandler>();
            // All accommodations come back as Tuple<int, string> pairs rather than full
            // Accommodatie objects.
            container.RegisterType<IHandle<GetAllAccommodationsRequest, List<Tuple<int, string>>>, GetAllAccommodationsHandler>();
            container.RegisterType<IHandleAsync<GetAuditsRequest, IEnumerable<Audit>>, GetAuditsRequestHandler>();
            container.RegisterType<IHandle<GetAllExtraKostenRequest, List<ExtraKosten>>, GetAllExtraKostenRequestHandler>();
            container.RegisterType<IHandleAsync<GetAvailableExtraCostsRequest, IEnumerable<ExtraKosten>>, GetAvailableExtraCostsRequestHandler>();
            // TransientLifetimeManager states the default explicitly, so each resolve of this
            // payment handler still yields a new instance.
            container.RegisterType<IHandle<AddPaymentRequest, bool>, AddPaymentHandler>(new TransientLifetimeManager());
            // Payment info returns a PaymentResult, the same result type as the payment requests
            // registered earlier.
            container.RegisterType<IHandleAsync<GetPaymentInfoRequest, PaymentResult>, GetPaymentInfoRequestHandler>();
            
            // The attachment add handler is also explicitly transient and returns bool.
            container.RegisterType<IHandleAsync<AddAttachmentRequest, bool>, AddAttachmentHandler>(new TransientLifetimeManager());
            container.RegisterType<IHandle<GetVatById, BtwPercentage>, GetVatByIdHandler>();
            // Valid VAT percentages come back as a Dictionary keyed by int.
            container.RegisterType<IHandle<GetValidVatPercentages, Dictionary<int, BtwPercentage>>, GetValidVatPercentagesHandler>();
            container.RegisterType<IHandle<GetActionRequest, Actie>, GetActionHandler>();
            container.RegisterType<IHandle<GetRateplanRequest, Rateplan>, GetRateplanHandler>();
            // Handlers. pins GetCurrentActionWithoutCouponHandler to Garrofen.Business.Handlers.
            container.RegisterType<IHandle<GetCurrentActionWithoutCoupon, List<Actie>>, Handlers.GetCurrentActionWithoutCouponHandler>();
            // GetCurrentActionsHandler backs both the async and the sync key.
            container.RegisterType<IHandleAsync<GetCurrentActions, List<Actie>>, GetCurrentActionsHandler>();
            container.RegisterType<IHandle<GetCurrentActions, List<Actie>>, GetCurrentActionsHandler>();
            // GetCurrentRateplansRequest uses different classes for sync and async, and both
            // return IList<Rateplan>.
            container.RegisterType<IHandle<GetCurrentRateplansRequest, IList<Rateplan>>, GetCurrentRateplansRequestHandler>();
            container.RegisterType<IHandleAsync<GetCurrentRateplansRequest, IList<Rateplan>>, GetCurrentRateplansRequestHandlerAsync>();
            // HierarchicalLifetimeManager keeps one GetCostHandler per container. A child
            // container builds its own instance, while repeated resolves from the same container
            // reuse one instance.
            container.RegisterType<IHandle<GetCostRequest, ExtraKosten>, GetCostHandler>(new HierarchicalLifetimeManager());
            // FetchAllCostsRequestHandler backs both forms.
            container.RegisterType<IHandleAsync<FetchAllCostsRequest, List<ExtraKosten>>, FetchAllCostsRequestHandler>();
            container.RegisterType<IHandle<FetchAllCostsRequest, List<ExtraKosten>>, FetchAllCostsRequestHandler>();
            // The prospect result is a six-part reference Tuple: reservation, costs, dates, ints,
            // rate plans and accommodations with pet counts. The sync key further down uses the
            // Handlers.-qualified class, while this async key binds the name through the using
            // directives.
            container.RegisterType<IHandleAsync<GetReservationProspectRequest, Tuple<Reservering, List<ExtraKosten>, List<DateTime>, List<int>, List<Rateplan>, List<AccommodationWithPetCount>>>, GetReservationProspectHandler>();
            container.RegisterType<IHandleAsync<SubmitReservationRequest,SubmitReservationResult>, SubmitReservationRequestHandler>();
            // Owner submissions are synchronous and share SubmitReservationResult with the async
            // submit.
            container.RegisterType<IHandle<SubmitReservationForOwnerRequest, SubmitReservationResult>, SubmitReservationForOwnerRequestHandler>();
            container.RegisterType<IHandle<GetReservationProspectRequest, Tuple<Reservering, List<ExtraKosten>, List<DateTime>, List<int>, List<Rateplan>, List<AccommodationWithPetCount>>>, Handlers.GetReservationProspectHandler>();
            // The AtLeisure submission has its own request type but returns the same
            // SubmitReservationResult.
            container.RegisterType<IHandleAsync<SubmitAtLeisureReservationRequest, SubmitReservationResult>, SubmitAtLeisureReservationRequestHandler>();
            // Possible departures and arrivals are date lists, while possible stays return
            // PossibleStay objects.
            container.RegisterType<IHandleAsync<GetPossibleDeparturesRequest, List<DateTime>>, GetPossibleDeparturesRequestHandler>();
            container.RegisterType<IHandleAsync<GetPossibleStaysRequest, List<PossibleStay>>, GetPossibleStaysRequestHandler>();
            container.RegisterType<IHandleAsync<GetPossibleArrivalsRequest, List<DateTime>>, GetPossibleArrivalsRequestHandler>();
            // Availability updates, manual change fixes, database optimisation, max stays and
            // booking price table updates are synchronous and have no result.
            container.RegisterType<IHandle<UpdateAvailabilityRequest>, UpdateAvailabilityRequestHandler>();
            container.RegisterType<IHandle<FixManualChangesRequest>, FixManualChangesHandler>();
            container.RegisterType<IHandle<OptimizeDatabase>,OptimizeDatabaseHandler>();
            // The class SetMaxStays has no Handler suffix, and the request type is spelled
            // SetMaxstaysRequest.
            container.RegisterType<IHandle<SetMaxstaysRequest>,SetMaxStays>();
            container.RegisterType<IHandle<UpdateBookingPriceTableRequest>, UpdateBookingPriceTable>();

            // Images
            container.RegisterType<IHandleAsync<CostImagesToStorageRequest>, CostImagesToStorageHandler>();
            // Each image upload request pushes one kind of image to storage and has no result. The
            // general terms upload sits with them.
            container.RegisterType<IHandleAsync<SettingsImagesToStorageRequest>, SettingsImagesToStorageHandler>();
            container.RegisterType<IHandleAsync<ArrangementImagesToStorageRequest>, ArrangementImagesToStorageHandler>();
            container.RegisterType<IHandleAsync<RateplanImagesToStorageRequest>, RateplanImagesToStorageHandler>();
            container.RegisterType<IHandleAsync<ParkImagesToStorageRequest>, ParkImagesToStorageHandler>();
            container.RegisterType<IHandleAsync<GeneralTermsToStorageRequest>, GeneralTermsToStorageRequestHandler>();

            // Country lookups by id, name and code are all async. Lookup by code also has a sync
            // key served by the same class.
            container.RegisterType<IHandleAsync<FetchCountryByIdRequest, Land>, FetchCountryByIdHandler>();
            container.RegisterType<IHandleAsync<FetchCountryByNameRequest, Land>, FetchCountryByNameRequestHandler>();
            container.RegisterType<IHandleAsync<FetchCountryByCodeRequest, Land>, FetchCountryByCodeRequestHandler>();
            container.RegisterType<IHandle<FetchCountryByCodeRequest, Land>, FetchCountryByCodeRequestHandler>();
            // FetchCostByCodeOrDescriptionHandler is one per container, like GetCostHandler.
            container.RegisterType<IHandle<FetchCostByCodeOrDescription, ExtraKosten>, FetchCostByCodeOrDescriptionHandler>(new HierarchicalLifetimeManager());

            // Import handlers for iCal, TOR and Booking.com have no result. For TOR, the singular
            // and plural imports are separate requests.
            container.RegisterType<IHandleAsync<ImportReservationsFromIcalRequest>, ImportReservationsFromIcalRequestHandler>();
            container.RegisterType<IHandleAsync<ImportReservationsFromTorRequest>, ImportReservationsFromTorRequestHandler>();
            container.RegisterType<IHandleAsync<ImportReservationFromTorRequest>, ImportReservationFromTorRequestHandler>();
            container.RegisterType<IHandleAsync<ImportReservationsFromBookingComRequest>, ImportReservationsFromBookingComRequestHandler>();

            // Cubilis import, modification and cancellation are each their own request.
            // Modification and cancellation handlers spell Cancellation with two l's, while the
            // request types use one.
            container.RegisterType<IHandleAsync<ImportReservationFromCubilisRequest>, ImportReservationFromCubilisRequestHandler>();
            container.RegisterType<IHandleAsync<ImportReservationsFromCubilisRequest>, ImportReservationsFromCubilisRequestHandler>();

            container.RegisterType<IHandleAsync<ProcessModificationFromCubilisRequest>, ProcessModificationFromCubilisRequestHandler>();
            container.RegisterType<IHandleAsync<ProcessCancelationFromCubilisRequest>, ProcessCancellationFromCubilisRequestHandler>();

            // SmartHotel follows the same four-request pattern as Cubilis, with the same
            // Cancellation spelling difference.
            container.RegisterType<IHandleAsync<ImportReservationFromSmartHotelRequest>, ImportReservationFromSmartHotelRequestHandler>();
            container.RegisterType<IHandleAsync<ImportReservationsFromSmartHotelRequest>, ImportReservationsFromSmartHotelRequestHandler>();
            container.RegisterType<IHandleAsync<ProcessModificationFromSmartHotelRequest>, ProcessModificationFromSmartHotelRequestHandler>();
            container.RegisterType<IHandleAsync<ProcessCancelationFromSmartHotelRequest>, ProcessCancellationFromSmartHotelRequestHandler>();

            // Generic import of new, cancelled and modified reservations has three requests. The
            // shared import helper on a later line is registered separately.
            container.RegisterType<IHandleAsync<ImportNewReservationsRequest>, ImportNewReservationsRequestHandler>();
            container.RegisterType<IHandleAsync<ImportCancelledReservationsRequest>, ImportCancelledReservationsRequestHandler>();
            container.RegisterType<IHandleAsync<ImportModifiedReservationsRequest>, ImportModifiedReservationsRequestHandler>();
            // The import helper and the audit helper are transient and are resolved by interface.
            container.RegisterType<IImportReservationsHelper, ImportReservationsHelper>();
            container.RegisterType<IAuditHelper, AuditHelper>();

            // The plural UpdateRecentReservations requests push batches per channel. The singular
            // ones from UpdateRecentReservationIn onward push a single reservation, and each
            // channel has its own handler.
            container.RegisterType<IHandleAsync<UpdateRecentReservationsInCubilisRequest>, UpdateRecentReservationsInCubilisRequestHandler>();
            container.RegisterType<IHandleAsync<UpdateRecentReservationsInSmartHotelRequest>, UpdateRecentReservationsInSmartHotelRequestHandler>();
            container.RegisterType<IHandleAsync<UpdateRecentReservationsInTorRequest>, UpdateRecentReservationsInTorRequestHandler>();
            container.RegisterType<IHandleAsync<UpdateRecentReservationsInAtLeisureRequest>, UpdateRecentReservationsInAtLeisureRequestHandler>();
            container.RegisterType<IHandleAsync<UpdateRecentReservationInCubilisRequest>, UpdateRecentReservationInCubilisRequestHandler>();
            container.RegisterType<IHandleAsync<UpdateRecentReservationInSmartHotelRequest>, UpdateRecentReservationInSmartHotelRequestHandler>();
            container.RegisterType<IHandleAsync<UpdateRecentReservationInTorRequest>, UpdateRecentReservationInTorRequestHandler>();
            container.RegisterType<IHandleAsync<UpdateRecentReservationInAtLeisureRequest>, UpdateRecentReservationInAtLeisureRequestHandler>();
            container.RegisterType<IHandleAsync<UpdateRecentReservationInBookingComRequest>, UpdateRecentReservationInBookingComRequestHandler>();
            // The single Airbnb reservation update has no batch counterpart in this block.
            container.RegisterType<IHandleAsync<UpdateRecentReservationInAirbnbRequest>, UpdateRecentReservationInAirbnbRequestHandler>();
			
            // Channel helpers are registered by name with HierarchicalLifetimeManager, so each
            // container keeps one helper per name. No unnamed IChannelHelper mapping is made here,
            // so a nameless resolve of the interface has no mapping in this method.
            container.RegisterType<Interfaces.Helpers.IChannelHelper, Helpers.SmartHotelChannelHelper>("smarthotel", new HierarchicalLifetimeManager());
            container.RegisterType<Interfaces.Helpers.IChannelHelper, Helpers.CubilisChannelHelper>("cubilis", new HierarchicalLifetimeManager());
            // The name comes from ChannelType.BookingCom.ToString(), which matches exactly the
            // string the factory on a later line passes for that enum value.
            container.RegisterType<Interfaces.Helpers.IChannelHelper, Helpers.BookingComChannelHelper>(ChannelType.BookingCom.ToString(), new HierarchicalLifetimeManager());

            // RegisterInstance hands out one factory object. Its lambda resolves the helper named
            // ct.ToString() from the container passed to Configure each time it is called, so a
            // channel type is found only if a helper was registered under exactly that string.
            // Because the lambda runs lazily, the named helpers only need to exist by the time the
            // factory is used.
            container.RegisterInstance<IChannelHelperFactory>(new Helpers.ChannelHelperFactory(ct => container.Resolve<Interfaces.Helpers.IChannelHelper>(ct.ToString())));
			
            // InjectionConstructor selects the ManageChannelSmartHotel constructor taking
            // IUnitOfWork, IChannelHelper and ISettingsController in that order. ResolvedParameter
            // supplies the smarthotel-named helper, and the hierarchical lifetime keeps one
            // manager per container. If that constructor's parameters change, Unity can no longer
            // match this selector.
            container.RegisterType<Interfaces.Helpers.IManageChannelManager, Helpers.ManageChannelSmartHotel>("smarthotel", new HierarchicalLifetimeManager(),
                new Unity.Injection.InjectionConstructor(typeof(IUnitOfWork), new ResolvedParameter<Interfaces.Helpers.IChannelHelper>("smarthotel"), typeof(ISettingsController)));
            // This Cubilis manager is wired the same way, with the helper named cubilis.
            container.RegisterType<Interfaces.Helpers.IManageChannelManager, Helpers.ManageChannelCubilis>("cubilis", new HierarchicalLifetimeManager(),
                new Unity.Injection.InjectionConstructor(typeof(IUnitOfWork), new ResolvedParameter<Interfaces.Helpers.IChannelHelper>("cubilis"), typeof(ISettingsController)));

            // Nightly availability and nightly prices for Airbnb are separate requests.
            container.RegisterType<IHandleAsync<UpdateAvailabilityNightlyAirbnbRequest>, UpdateAvailabilityNightlyAirbnbRequestHandler>();
            // UpdatePriceAirbnbRequestHandler serves both the nightly price request and the single
            // price request on the next line.
            container.RegisterType<IHandleAsync<UpdatePricesNightlyAirbnbRequest>, UpdatePriceAirbnbRequestHandler>();
            container.RegisterType<IHandleAsync<UpdatePriceAirbnbRequest>, UpdatePriceAirbnbRequestHandler>();
            container.RegisterType<IHandleAsync<UpdateActionAirbnbRequest>, UpdateActionAirbnbRequestHandler>();
            // Action updates exist for both Airbnb and Booking.com, each with its own request
            // type.
            container.RegisterType<IHandleAsync<UpdateActionBookingComRequest>, UpdateActionBookingComRequestHandler>();

            // The TOR and AtLeisure price and availability handlers are plain mappings. Unlike the
            // Cubilis and SmartHotel ones below, no named manager is injected.
            container.RegisterType<IHandleAsync<UpdateAvailabilityNightlyTorRequest>, UpdateAvailabilityNightlyTorRequestHandler>();
            container.RegisterType<IHandleAsync<UpdatePricesNightlyTorRequest>, UpdatePricesNightlyTorRequestHandler>();
            container.RegisterType<IHandleAsync<UpdatePriceTor>, UpdatePriceTorHandler>();
            container.RegisterType<IHandleAsync<UpdatePriceAtl>, UpdatePriceAtlHandler>();

            // The Cubilis price handler takes the manager named cubilis, then ISettingsController,
            // then IUnitOfWork, in that constructor order. This order differs from the manager's
            // own constructor order above.
            container.RegisterType<IHandleAsync<UpdatePriceCubilis>, UpdatePriceCubilisRequestHandler>(new InjectionConstructor(new ResolvedParameter<Interfaces.Helpers.IManageChannelManager>("cubilis"), typeof(ISettingsController), typeof(IUnitOfWork)));
            // SmartHotel is wired like Cubilis, with the smarthotel-named manager in first
            // position.
            container.RegisterType<IHandleAsync<UpdatePriceSmartHotel>, UpdatePriceSmartHotelHandler>(new InjectionConstructor(new ResolvedParameter<Interfaces.Helpers.IManageChannelManager>("smarthotel"), typeof(ISettingsController), typeof(IUnitOfWork)));
            // The Booking.com price handler is a plain mapping with no named manager. Booking.com
            // reaches its helper through the factory name instead.
            container.RegisterType<IHandleAsync<UpdatePriceBookingComRequest>, UpdatePriceBookingComRequestHandler>();
            container.RegisterType<IHandleAsync<UpdateAvailabilityNightlyAtlRequest>, UpdateAvailabilityNightlyAtlRequestHandler>();
            container.RegisterType<IHandleAsync<UpdatePricesNightlyAtlRequest>, UpdatePricesNightlyAtlRequestHandler>();
            // The nightly Cubilis availability and price handlers use the same three-argument
            // selector and the cubilis-named manager.
            container.RegisterType<IHandleAsync<UpdateAvailabilityNightlyCubilisRequest>, UpdateAvailabilityNightlyCubilisRequestHandler>(new InjectionConstructor(new ResolvedParameter<Interfaces.Helpers.IManageChannelManager>("cubilis"), typeof(ISettingsController), typeof(IUnitOfWork)));
            container.RegisterType<IHandleAsync<UpdatePricesNightlyCubilisRequest>, UpdatePricesNightlyCubilisRequestHandler>(new InjectionConstructor(new ResolvedParameter<Interfaces.Helpers.IManageChannelManager>("cubilis"), typeof(ISettingsController), typeof(IUnitOfWork)));
            // The nightly SmartHotel availability and price handlers use the same selector with
            // the smarthotel-named manager.
            container.RegisterType<IHandleAsync<UpdateAvailabilityNightlySmartHotelRequest>, UpdateAvailabilityNightlySmartHotelRequestHandler>(new InjectionConstructor(new ResolvedParameter<Interfaces.Helpers.IManageChannelManager>("smarthotel"), typeof(ISettingsController), typeof(IUnitOfWork)));
            container.RegisterType<IHandleAsync<UpdatePricesNightlySmartHotelRequest>, UpdatePricesNightlySmartHotelRequestHandler>(new InjectionConstructor(new ResolvedParameter<Interfaces.Helpers.IManageChannelManager>("smarthotel"), typeof(ISettingsController), typeof(IUnitOfWork))); 

            // The availability helper and the price sending helper sit next to the Booking.com
            // nightly handlers. Both are transient.
            container.RegisterType<Interfaces.Helpers.IUpdateAvailabilityHelper, UpdateAvailabilityHelper>();
            container.RegisterType<IHandleAsync<UpdateAvailabilityNightlyBookingComRequest>, UpdateAvailabilityNightlyBookingComRequestHandler>();

            container.RegisterType<Interfaces.Helpers.ISendPricesHelper, SendPricesHelper>();
            container.RegisterType<IHandleAsync<UpdatePricesNightlyBookingComRequest>, UpdatePricesNightlyBookingComRequestHandler>();

            // The accommodations lookups by owner, TOR code, AtLeisure code, Cubilis code,
            // Webhotelier code and group id are synchronous and each return List<Accommodatie>.
            // The master object id lookup on a later line returns int[].
            container.RegisterType<IHandle<GetAccommodationsForEigenaarRequest, List<Accommodatie>>, GetAccommodationsForEigenaarRequestHandler>();
            container.RegisterType<IHandle<GetAccommodationsForTorCode, List<Accommodatie>>, GetAccommodationsForTorCodeRequestHandler>();
            container.RegisterType<IHandle<GetAccommodationsForAtlCode, List<Accommodatie>>, GetAccommodationsForAtlCodeRequestHandler>();
            container.RegisterType<IHandle<GetMasterObjectIds, int[]>, GetMasterObjectIdsHandler>();
            container.RegisterType<IHandle<GetAccommodationsForCubilisCode, List<Accommodatie>>, GetAccommodationsForCubilisCodeRequestHandler>();
            container.RegisterType<IHandle<GetAccommodationsForWebhotelierCode, List<Accommodatie>>, GetAccommodationsForWebhotelierCodeRequestHandler>();
            container.RegisterType<IHandle<GetAccommodationsByGroupId, List<Accommodatie>>, GetAccommodationsByGroupIdRequestHandler>();
            container.RegisterType<IHandleAsync<GetDocumentsForEigenaarRequest, List<Reservering>>, GetDocumentsForEigenaarRequestHandler>();
            // The reservation PDF comes back as a MemoryStream.
            container.RegisterType<IHandle<GetPdfForReservation, System.IO.MemoryStream>, GetPdfForReservationHandler>();
            // Owner authentication returns a nullable int.
            container.RegisterType<IHandleAsync<AuthenticateEigenaarRequest, int?>, AuthenticateEigenaarRequestHandler>();
            container.RegisterType<IHandleAsync<FetchInvoicesRequest, List<Reservering>>, FetchInvoicesRequestHandler>();
            container.RegisterType<IHandleAsync<FetchCustomersRequest, List<Klant>>, FetchCustomersRequestHandler>();
            // FetchPaymentMethodsRequest uses FetchPaymentMethodsRequestHandlerAsync for async and
            // FetchPaymentMethodsRequestHandler for sync.
            container.RegisterType<IHandleAsync<FetchPaymentMethodsRequest, List<Betaalwijze>>, FetchPaymentMethodsRequestHandlerAsync>();
            container.RegisterType<IHandle<FetchPaymentMethodsRequest, List<Betaalwijze>>, FetchPaymentMethodsRequestHandler>();
            container.RegisterType<IHandleAsync<FetchPaymentsRequest, List<BetalingDto>>, FetchPaymentsRequestHandler>();
            container.RegisterType<IHandleAsync<ChangePaymentRequest, bool>, ChangePaymentHandler>();
            container.RegisterType<IHandleAsync<FetchReservationsForOwnerRequest, List<Reservering>>, FetchReservationsForOwnerRequestHandler>();
            // Group reservations come back in a FetchReservationsForGroupResult.
            container.RegisterType<IHandleAsync<FetchReservationsForGroupRequest, FetchReservationsForGroupResult>, FetchReservationsForGroupRequestHandler>();
            container.RegisterType<IHandleAsync<GetTouroperatorsRequest, List<Touroperator>>, GetTouroperatorsRequestHandler>();
            // The handler class is spelled FindReservationRequestHander, and it returns a
            // List<FindReservationResult>.
            container.RegisterType<IHandleAsync<FindReservationRequest, List<FindReservationResult>>, FindReservationRequestHander>();
            // Charging a reservation returns an int, and cancelling one returns bool.
            container.RegisterType<IHandleAsync<ChargeReservationRequest, int>, ChargeReservationRequestHandler>();
            container.RegisterType<IHandleAsync<CancelReservationRequest, bool>, CancelReservationRequestHandler>();
            // Removing an option is synchronous and returns a TaskResult.
            container.RegisterType<IHandle<RemoveOptionRequest, TaskResult>, RemoveOptionRequestHandler>();
            // Sending a reservation returns SubmitReservationResult, the same result type the
            // submit requests use.
            container.RegisterType<IHandleAsync<SendReservationRequest, SubmitReservationResult>, SendReservationRequestHandler>();

            // FetchBoekingstabelHandler is bound through Handlers.Prijzen. Boekingstabel is
            // aliased to Data.Models.Boekingstabel, and that alias also applies to the chart
            // report key.
            container.RegisterType<IHandleAsync<FetchBoekingstabelRequest, List<Boekingstabel>>, Handlers.Prijzen.FetchBoekingstabelHandler>();

            // Color, flag, status change, move and swap requests have no result.
            container.RegisterType<IHandleAsync<SetReservationColorRequest>, SetReservationColorRequestHandler>();
            container.RegisterType<IHandleAsync<SetReservationFlagRequest>, SetReservationFlagRequestHandler>();
            container.RegisterType<IHandleAsync<ChangeReservationStatusRequest>, ChangeReservationStatusRequestHandler>();
            container.RegisterType<IHandleAsync<MoveReservationToRequest>, MoveReservationToRequestHandler>();
            container.RegisterType<IHandleAsync<SwapAccommodationsRequest>,SwapAccommodationsRequestHandler>();
            // Swappable reservations are returned as IEnumerable<ReserveringenView>.
            container.RegisterType<IHandleAsync<GetSwappableReservationsRequest, IEnumerable<ReserveringenView>>, GetSwappableReservationsRequestHandler>();
            // Each owner dashboard request has its own response type for bookings, revenue and
            // occupancy.
            container.RegisterType<IHandleAsync<GetOwnerDashboardBookingsRequest, GetOwnerDashboardBookingsResponse>, GetOwnerDashboardBookingsRequestHandler>();
            container.RegisterType<IHandleAsync<GetOwnerDashboardRevenueRequest, GetOwnerDashboardRevenueResponse>, GetOwnerDashboardRevenueRequestHandler>();
            container.RegisterType<IHandleAsync<GetOwnerDashboardOccupancyRequest, GetOwnerDashboardOccupancyResponse>, GetOwnerDashboardOccupancyRequestHandler>();
            // The cancellation preview returns a CancellationPreviewDto.
            container.RegisterType<IHandleAsync<GetCancellationPreviewRequest, CancellationPreviewDto>, GetCancellationPreviewRequestHandler>();
            // The email prefill returns a MailDto.
            container.RegisterType<IHandleAsync<GetEmailPrefillRequest, MailDto>, GetEmailPrefillRequestHandler>();

            // IOrderByPropertyNames has a single transient mapping to OrderByPropertyNames.
            container.RegisterType<IOrderByPropertyNames, OrderByPropertyNames>();

            container.RegisterType<IHandleAlertEvent, BookingComSuccessAlertHandler>();
            container.RegisterType<IHandleAlertEvent, BookingComAccessDeniedAlertHandler>();


            container.RegisterType<IHandleAlertEvent, BookkeepingSyncAlertHandler>();
            // The connection context provider and the price calculator are transient.
            container.RegisterType<IProvideConnectionContext, ConnectionContextProvider>();
            container.RegisterType<ICalculatePrice, CalculatePrice>();
            // Connection logs come back as a LogRecord array.
            container.RegisterType<IHandleAsync<GetConnectionLogsRequest, LogRecord[]>, GetConnectionLogsRequestHandler>();
        }
    }
}
