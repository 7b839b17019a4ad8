/*
 * Turns a requested report name into a ready report object. The name is split; its first part
 * picks a report class through a switch, and an optional numeric second part loads a layout stored
 * under that analysis id over the chosen report. Reports that implement ISetReportParameters then
 * set their parameters, and the database id and user name from the request are copied onto the
 * report. Each known name has two construction paths: a parameterless constructor when the request
 * asks for one, or a constructor fed with the injected controllers and helpers. An unknown name
 * throws.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Models;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma;
using Garrofen.ReserveringsProgramma.Reports;
using Garrofen.Messaging.Interfaces;
using DevExpress.XtraReports.UI;
using ServiceStack.Logging;
using System;
using System.IO;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetReportRequestHandler : IHandleAsync<GetReportRequest, XtraReport>
    {
        private readonly ILog _log;
        /// <summary>
        /// These controllers and helpers are held only to be passed into report constructors. The
        /// report controller is also used directly to fetch stored custom layouts.
        /// </summary>
        private readonly IReportController _reportController;
        private readonly IBookkeepingController _bookkeepingController;
        private readonly IAccommodationController _accommodationController;
        private readonly IReserveringlijstPlaceholderHelper _reserveringlijstPlaceholderHelper;
        private readonly IExtraKostenController _extraKostenController;
        private readonly ISchoonmaakLijstHelper _schoonmaakLijstHelper;
        private readonly ICustomRapportageSplitter _customRapportageSplitter;
        private readonly ITaakDefinitieController _taakDefinitieController;
        private readonly ITaakPlaceholderHelper _taakPlaceholderHelper;
        private readonly ISettingsController _settingsController;
        private readonly ICostsController _costsController;

        /// <summary>
        /// Stores each injected dependency. None is checked for null here, so a missing one only
        /// fails later inside the report that uses it.
        /// </summary>
        public GetReportRequestHandler(
          IReportController reportController,
          ISchoonmaakLijstHelper schoonmaakLijstHelper,
          IExtraKostenController extraKostenController,
          IReserveringlijstPlaceholderHelper reserveringlijstPlaceholderHelper,
          IAccommodationController accommodationController,
          IBookkeepingController bookkeepingController,
          ICustomRapportageSplitter customRapportageSplitter,
          ITaakDefinitieController taakDefinitieController,
          ITaakPlaceholderHelper taakPlaceholderHelper,
          ISettingsController settingsController,
          ICostsController costsController)
        {
            _reportController = reportController;
            _schoonmaakLijstHelper = schoonmaakLijstHelper;
            _extraKostenController = extraKostenController;
            _reserveringlijstPlaceholderHelper = reserveringlijstPlaceholderHelper;
            _accommodationController = accommodationController;
            _bookkeepingController = bookkeepingController;
            _customRapportageSplitter = customRapportageSplitter;
            _taakDefinitieController = taakDefinitieController;
            _taakPlaceholderHelper = taakPlaceholderHelper;
            _settingsController = settingsController;
            _costsController = costsController;
        }
        /// <summary>
        /// Awaits nothing real, so all of the work runs synchronously before the returned task
        /// completes.
        /// </summary>
        public async Task<XtraReport> Handle(GetReportRequest message)
        {
            await Task.CompletedTask;
            // A null name returns an empty XtraReport, without a layout, parameters, database id
            // or user name.
            if (message.ReportName == null)
            {
                return new XtraReport();
            }
            // Only index 0 (the report name) and index 1 (an optional analysis id) of the split
            // parts are read. FirstOrDefault gives null on an empty split, which the switch sends
            // to its throwing default.
            var splittedReportName = _customRapportageSplitter.SplitCustomReportName(message.ReportName);
            var reportName = splittedReportName.FirstOrDefault();
            // The base report is built first, so an unknown name throws before any stored layout
            // is fetched.
            var xtraReport = GetXtraReport(reportName, message);
            //Custom rapportage
            if (splittedReportName.Count() > 1 && int.TryParse(splittedReportName[1], out var value))
            {
                // The stored layout bytes replace the report's built-in layout, while the object
                // keeps the class and constructor arguments chosen by GetXtraReport.
                var layoutByteArray = _reportController.GetAnalyseById(value).Layout;

                // The stream is disposed right after loading, since LoadLayout reads it fully.
                using (var ms = new MemoryStream(layoutByteArray))
                {
                    xtraReport.LoadLayout(ms);
                }
            }
            // Runs after any stored layout is loaded and only for report classes implementing the
            // interface. Others keep whatever parameters their layout defines.
            if (xtraReport is ISetReportParameters setReportParameters)
            {
                setReportParameters.SetParameters();
            }

            // Set last, on every report that reaches this point, so they apply whether or not a
            // custom layout was loaded.
            xtraReport.DatabaseId = message.DatabaseId;
            xtraReport.Username = message.Username;

            return xtraReport;

        }

        /// <summary>
        /// Maps each known report name to a GarrofenReport. When ShouldHaveParameterlessConstructor
        /// is set, it returns a class built without arguments. Otherwise it returns a class built
        /// with the dependencies it needs, and several names share one class that differs only by a
        /// type argument.
        /// </summary>
        private GarrofenReport GetXtraReport(string reportName, GetReportRequest message)
        {
            switch (reportName)
            {
                // Guest and owner address lists (see EigenarenAdressenlijst) share
                // AdressenlijstKlanten and differ only by the KlantType passed in.
                case "Adressenlijst":
                    if (message.ShouldHaveParameterlessConstructor) return new KlantenAdressenlijst();
                    return new AdressenlijstKlanten(KlantType.Gast, _reportController);
                // Arrival, departure, presence and all-reservation lists share
                // ReserveringenLijstMetMemo, selected by ReserveringLijstType.
                case "AankomstlijstGasten":
                    if (message.ShouldHaveParameterlessConstructor) return new AankomstlijstGasten();
                    return new ReserveringenLijstMetMemo(ReserveringLijstType.AankomstlijstKlanten, _reportController, _reserveringlijstPlaceholderHelper);
                case "VertreklijstGasten":
                    if (message.ShouldHaveParameterlessConstructor) return new VertreklijstGasten();
                    return new ReserveringenLijstMetMemo(ReserveringLijstType.VertreklijstKlanten, _reportController, _reserveringlijstPlaceholderHelper);
                case "Aanwezigheidslijst":
                    if (message.ShouldHaveParameterlessConstructor) return new Aanwezigheidslijst();
                    return new ReserveringenLijstMetMemo(ReserveringLijstType.Aanwezigheidslijst, _reportController, _reserveringlijstPlaceholderHelper);
                case "ReserveringenAlle":
                    if (message.ShouldHaveParameterlessConstructor) return new ReserveringenAlle();
                    return new ReserveringenLijstMetMemo(ReserveringLijstType.AlleReserveringen, _reportController, _reserveringlijstPlaceholderHelper);
                // The six outstanding-reservation variants up to ReserveringenNietGefactureerd
                // share ReserveringenLijstOpenstaand and differ only in their ReserveringLijstType
                // value.
                case "ReserveringenOpenstaand":
                    if (message.ShouldHaveParameterlessConstructor) return new ReserveringenOpenstaand();
                    return new ReserveringenLijstOpenstaand(ReserveringLijstType.Openstaand, _reportController, _reserveringlijstPlaceholderHelper);
                case "ReserveringenOpenstaandMetAanbetaling":
                    if (message.ShouldHaveParameterlessConstructor) return new ReserveringenOpenstaandMetAanbetaling();
                    return new ReserveringenLijstOpenstaand(ReserveringLijstType.OpenstaandMetAanbetaling, _reportController, _reserveringlijstPlaceholderHelper);
                case "ReserveringenZonderAanbetalingen":
                    if (message.ShouldHaveParameterlessConstructor) return new ReserveringenZonderAanbetalingen();
                    return new ReserveringenLijstOpenstaand(ReserveringLijstType.OpenstaandZonderAanbetaling, _reportController, _reserveringlijstPlaceholderHelper);
                case "ReserveringenVervallenAanbetalingen":
                    if (message.ShouldHaveParameterlessConstructor) return new ReserveringenVervallenAanbetalingen();
                    return new ReserveringenLijstOpenstaand(ReserveringLijstType.VervallenAanbetaling, _reportController, _reserveringlijstPlaceholderHelper);
                case "ReserveringenVervallenRestbetalingen":
                    if (message.ShouldHaveParameterlessConstructor) return new ReserveringenVervallenRestbetalingen();
                    return new ReserveringenLijstOpenstaand(ReserveringLijstType.VervallenRestbetaling, _reportController, _reserveringlijstPlaceholderHelper);
                case "ReserveringenNietGefactureerd":
                    if (message.ShouldHaveParameterlessConstructor) return new ReserveringenNietGefactureerd();
                    return new ReserveringenLijstOpenstaand(ReserveringLijstType.NietGefactureerd, _reportController, _reserveringlijstPlaceholderHelper);
                // The invoice lists here, and EigenarenEindafrekeningen further down, share
                // FactuurLijst with a FactuurLijstType.
                case "ReserveringenFacturenAlle":
                    if (message.ShouldHaveParameterlessConstructor) return new ReserveringenFacturenAlle();
                    return new FactuurLijst(FactuurLijstType.AlleFacturen, _reportController, _reserveringlijstPlaceholderHelper);
                case "ReserveringenFacturenOpenstaand":
                    if (message.ShouldHaveParameterlessConstructor) return new ReserveringenFacturenOpenstaand();
                    return new FactuurLijst(FactuurLijstType.OpenstaandeFacturen, _reportController, _reserveringlijstPlaceholderHelper);
                case "ReserveringenFacturenVervallen":
                    if (message.ShouldHaveParameterlessConstructor) return new ReserveringenFacturenVervallen();
                    return new FactuurLijst(FactuurLijstType.VervallenFacturen, _reportController, _reserveringlijstPlaceholderHelper);
                // The per-cost and per-group cost reports share KostenReport and differ only by
                // their KostenReportType.
                case "ReserveringenFacturenGefactureerdeKosten":
                    if (message.ShouldHaveParameterlessConstructor) return new ReserveringenFacturenGefactureerdeKosten();
                    return new KostenReport(_reportController, _reserveringlijstPlaceholderHelper, _extraKostenController, KostenReportType.PerCost);
                case "ReserveringenFacturenGefactureerdeKostenPerGroup":
                    if (message.ShouldHaveParameterlessConstructor) return new ReserveringenFacturenGefactureerdeKostenPerGroup();
                    return new KostenReport(_reportController, _reserveringlijstPlaceholderHelper, _extraKostenController, KostenReportType.PerGroup);
                // The cash register variant uses its own KostenReportKassa class, though it takes
                // the same arguments as KostenReport.
                case "GeboektVanuitKassa":
                    if (message.ShouldHaveParameterlessConstructor) return new GeboektVanuitKassa();
                    return new KostenReportKassa(_reportController, _reserveringlijstPlaceholderHelper, _extraKostenController, KostenReportType.CashRegister);
                // The plain changeover list also needs the settings controller, while the from-to
                // variant takes only the report controller.
                case "AccommodatieWissellijst":
                    if (message.ShouldHaveParameterlessConstructor) return new WisselReportAccommodaties();
                    return new WisselReportAccommodaties(_reportController, _settingsController);
                case "AccommodatieWissellijstVanTot":
                    if (message.ShouldHaveParameterlessConstructor) return new WisselReport();
                    return new WisselReport(_reportController);
                // SchoonmaakReport takes a flag first: false for the departure list and true for
                // the arrival list.
                case "AccommodatieSchoonmaaklijstVertrek":
                    if (message.ShouldHaveParameterlessConstructor) return new AccommodatieSchoonmaaklijstVertrek();
                    return new SchoonmaakReport(false, _reportController, _schoonmaakLijstHelper);
                case "AccommodatieSchoonmaaklijstAankomst":
                    if (message.ShouldHaveParameterlessConstructor) return new AccommodatieSchoonmaaklijstAankomst();
                    return new SchoonmaakReport(true, _reportController, _schoonmaakLijstHelper);
                // This name and AccommodatieBezettinggraad have no parameterless branch, so they
                // are built with the report controller whatever the request flag says.
                case "AccommodatieSchoonmaaklijst":
                    return new SchoonmaakReportStatus(_reportController);
                case "AccommodatieBezettinggraad":
                    return new Bezettingsgraad(_reportController);
                case "AccommodatieToeristenbelasting":
                    if (message.ShouldHaveParameterlessConstructor) return new ToeristenBelastingReport();
                    return new ToeristenBelastingReport(_reportController);
                case "Schoonmaaklijsthotel":
                    if (message.ShouldHaveParameterlessConstructor) return new SchoonmaaklijstHotel();
                    return new SchoonmaaklijstHotel(_reportController, _extraKostenController);
                // CbsReport takes the report, accommodation and settings controllers.
                case "AccommodatieAangifteCBS":
                    if (message.ShouldHaveParameterlessConstructor) return new CbsReport();
                    return new CbsReport(_reportController, _accommodationController, _settingsController);
                case "BezettingsOverzicht":
                    if (message.ShouldHaveParameterlessConstructor) return new BezettingsOverzichtReport();
                    return new BezettingsOverzichtReport(_reportController, _accommodationController);
                case "AccommodatieBoekingstand":
                    if (message.ShouldHaveParameterlessConstructor) return new BoekingstandReport();
                    return new BoekingstandReport(_reportController, _accommodationController);
                case "AccommodatiePickup":
                    if (message.ShouldHaveParameterlessConstructor) return new PickupReport();
                    return new PickupReport(_reportController);
                case "AccommodatieTargets":
                    if (message.ShouldHaveParameterlessConstructor) return new TargetPerType();
                    return new TargetPerType(_reportController);
                case "AccommodatieOmzetverloop":
                    if (message.ShouldHaveParameterlessConstructor) return new OmzetverloopReport();
                    return new OmzetverloopReport(_reportController, _accommodationController);
                case "OmzetOverzicht":
                    if (message.ShouldHaveParameterlessConstructor) return new OmzetOverzichtReport();
                    return new OmzetOverzichtReport(_reportController);
                // Arrival and departure cost lists share KostenAantallenReport, selected by
                // AnalyseType.
                case "AankomstKostenLijst":
                    if (message.ShouldHaveParameterlessConstructor) return new AankomstKostenLijst();
                    return new KostenAantallenReport(AnalyseType.AankomstKostenLijst, _reportController, _reserveringlijstPlaceholderHelper, _extraKostenController);
                case "VertrekKostenLijst":
                    if (message.ShouldHaveParameterlessConstructor) return new VertrekKostenLijst();
                    return new KostenAantallenReport(AnalyseType.VertrekKostenLijst, _reportController, _reserveringlijstPlaceholderHelper, _extraKostenController);
                // The stock and outstanding cost reports take the costs controller, and the
                // outstanding variants also take the extra-costs controller.
                case "KostenVoorraad":
                    if (message.ShouldHaveParameterlessConstructor) return new KostenVoorraadReport();
                    return new KostenVoorraadReport(_costsController);
                case "KostenUitstaand":
                    if (message.ShouldHaveParameterlessConstructor) return new KostenUitstaandReport();
                    return new KostenUitstaandReport(_costsController, _extraKostenController);
                // KostenUitstaandV2 is a separate class from KostenUitstaand but takes the same
                // arguments.
                case "KostenUitstaandV2":
                    if (message.ShouldHaveParameterlessConstructor) return new KostenUitstaandReportV2();
                    return new KostenUitstaandReportV2(_costsController, _extraKostenController);
                // The task list needs the task definition controller and the task placeholder
                // helper alongside the report controller.
                case "TakenLijst":
                    if (message.ShouldHaveParameterlessConstructor) return new TakenLijstReport();
                    return new TakenLijstReport(_reportController, _taakDefinitieController, _taakPlaceholderHelper);
                case "EigenarenAdressenlijst":
                    if (message.ShouldHaveParameterlessConstructor) return new EigenarenAdressenlijst();
                    return new AdressenlijstKlanten(KlantType.Eigenaar, _reportController);
                case "EigenarenEindafrekeningen":
                    if (message.ShouldHaveParameterlessConstructor) return new EigenarenEindafrekeningen();
                    return new FactuurLijst(FactuurLijstType.Eindafrekeningen, _reportController, _reserveringlijstPlaceholderHelper);
                case "EigenarenOmzet":
                    if (message.ShouldHaveParameterlessConstructor) return new EigenarenOmzetReport();
                    return new EigenarenOmzetReport(_reportController, _accommodationController);
                case "EigenarenEigengebruik":
                    if (message.ShouldHaveParameterlessConstructor) return new EigenarenEigenGebruikReport();
                    return new EigenarenEigenGebruikReport(_reportController);
                // AlleBetalingenReport takes a flag first: false here for the full payment list
                // and true under BetalingenExport.
                case "BetalingenAlle":
                    if (message.ShouldHaveParameterlessConstructor) return new BetalingenAlle();
                    return new AlleBetalingenReport(false, _reportController, _bookkeepingController);
                // The per-day payment report passes false as its first argument as well.
                case "BetalingenPerDag":
                    if (message.ShouldHaveParameterlessConstructor) return new BetalingenPerDag();
                    return new BetalingenPerDagReport(false, _reportController, _bookkeepingController);
                case "BetalingenExport":
                    if (message.ShouldHaveParameterlessConstructor) return new BetalingenExport();
                    return new AlleBetalingenReport(true, _reportController, _bookkeepingController);
                case "Huurstand":
                    if (message.ShouldHaveParameterlessConstructor) return new HuurstandReport();
                    return new HuurstandReport(_reportController, _accommodationController);
                // The extended tourist-tax report is a separate V2 class, built the same way as
                // AccommodatieToeristenbelasting.
                case "AccommodatieToeristenbelastinguitgebreid":
                    if (message.ShouldHaveParameterlessConstructor) return new ToeristenBelastingReportV2();
                    return new ToeristenBelastingReportV2(_reportController);
                // Any other name, including null from an empty split, throws with the name
                // appended to the message.
                default:
                    throw new InvalidOperationException("Invalid report: " + reportName);
            }
        }
    }
}
