/*
 * Sends the rate plans named in an update message to the Garrofen platform. Handle reads the
 * credentials from the first park row and loads the matching Rateplan rows with their RateplanLand
 * descriptions and languages. It stops without sending if either credential is blank. Otherwise it
 * initialises the helper, maps each rate plan with its per-weekday stay limits, surcharges and
 * payment terms into one RateplansRequest, and sends that in a single Rateplans call.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests.OTA_Client;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers.OTA_Client
{
    public class UpdateRateplanToGarrofenPlatformHandler : IHandleAsync<UpdateRateplanToGarrofenPlatformRequest>
    {
        IUnitOfWork _unitOfWork;
        private readonly IGarrofenPlatformHelper garrofenPlatformHelper;

        public UpdateRateplanToGarrofenPlatformHandler(IUnitOfWork unitOfWork, IGarrofenPlatformHelper garrofenPlatformHelper)
        {
            this.garrofenPlatformHelper = garrofenPlatformHelper;
            _unitOfWork = unitOfWork;
        }

        public async Task Handle(UpdateRateplanToGarrofenPlatformRequest message)
        {
            var park = _unitOfWork.Park.AsNoTracking().FirstOrDefault();

            var ids = message.UpdateChannel.Select(u => u.UpdateID).ToList();
            // The path "RateplanLand.Taal" loads the descriptions and each one's language, so the
            // loop reads both without further queries. Duplicate IDs in the message still match
            // each rate plan only once.
            var rateplans = _unitOfWork.Rateplan.IncludeOptimizedByPath("RateplanLand.Taal").Where(a => ids.Contains(a.ID)).ToList();


            // A blank login name or API key ends the call with nothing sent.
            if (string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginName) || string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginAPIKey))
            {
                return;
            }

            garrofenPlatformHelper.Init(park.GarrofenPlatformLoginName, park.GarrofenPlatformLoginAPIKey);

            var request = new RateplansRequest();

            foreach (var r in rateplans)
            {
                // Id is sent as text. The fourteen MaxStay and MinStay assignments pair the
                // source's day suffixes with the target's, for example MaxStayMa to MaxStayMo and
                // MinStayZo to MinStaySu. A swapped pair would move a stay limit to another
                // weekday.
                var rateplan = new Rateplan()
                {
                    Name = r.Naam,
                    Id = r.ID.ToString(),
                    ActiveDays = r.Actiefdagen,
                    Addition = r.Toeslag,
                    AdditionExtraChild = r.ToeslagExtraChild,
                    AdditionExtraPerson = r.ToeslagExtraPerson,
                    AdditionExtraSenior = r.ToeslagExtraSenior,
                    AdditionQuad = r.ToeslagQuad,
                    AdditionSingle = r.ToeslagSingle,
                    AdditionTriple = r.ToeslagTriple,
                    ArrivalDays = r.Aankomstdagen,
                    AvailableOwnWebsite = r.BeschikbaarEigenwebsite,
                    PaymentBeforeOrAfter = r.BetaalVoorNa,
                    PrePaymentBeforeOrAfter = r.AanbetalingsVoorNa,
                    CanCombine = r.CanCombine,
                    ChannelManagerCode = r.ChannelManagerCode,
                    DepartureDays = r.Vertrekdagen,
                    From = r.Vanaf,
                    Until = r.TotenMet,
                    IsDeleted = r.IsDeleted,
                    IsPercentage = r.IsPercentage,
                    LastChanged = r.DatumtijdLaatstGewijzigd,
                    MaxStayFr = r.MaxStayVr,
                    MaxStayMo = r.MaxStayMa,
                    MaxStaySa = r.MaxStayZa,
                    MaxStaySu = r.MaxStayZo,
                    MaxStayTh = r.MaxStayDo,
                    MaxStayTu = r.MaxStayDi,
                    MaxStayWe = r.MaxStayWo,
                    MinStayFr = r.MinStayVr,
                    MinStayMo = r.MinStayMa,
                    MinStaySa = r.MinStayZa,
                    MinStaySu = r.MinStayZo,
                    MinStayTh = r.MinStayDo,
                    MinStayTu = r.MinStayDi,
                    MinStayWe = r.MinStayWo,
                    PaymentDateKind = r.BetaalDatumsoort,
                    PaymentDays = r.Betaalperiode,
                    PrePaymentDateKind = r.AanbetalingsDatumsoort,
                    PrePaymentDaysBefore = r.Aanbetalingsperiode,
                    PrePaymentPercentage = r.Aanbetalingspercentage,
                    RateplanDescriptions = new List<RateplanDescription>()
                };

                foreach (var description in r.RateplanLand)
                {
                    // Descriptions whose Taal is null are skipped, because LanguageId comes from
                    // Taal.Omschrijving. A rate plan whose descriptions all lack a language is
                    // still sent, with an empty description list.
                    if (description.Taal != null)
                    {
                        rateplan.RateplanDescriptions.Add(new RateplanDescription() { Description = description.Omschrijving, DescriptionLong = description.Beschrijving, LanguageId = description.Taal.Omschrijving });
                    }
                }

                request.Rateplans.Add(rateplan);
            }

            // When no rate plans match, the helper still receives a request, with none in it.
            await garrofenPlatformHelper.Rateplans(request);
        }
    }
}
