/*
 * Stores a batch of incoming rate plans without any filtering. It loads or creates a stored rate
 * plan for each external ID, overwrites its fields from the message and reconciles its
 * per-language descriptions. As in the feature handler, InitRateplans and InitLanguages run on the
 * shared helper before the GetOrCreate calls, each change is queued on the unit of work, and
 * everything is saved in one commit.
 */
namespace Garrofen.Business.Handlers.OTA
{
    using System.Linq;
    using System.Threading.Tasks;
    using Garrofen.Data.Interfaces;
    using Data.Models;
    using Garrofen.Messaging.Interfaces;
    using Garrofen.OTA.Classes;
    using Garrofen.OTA.Classes.Definitions;
    using ServiceStack.Logging;

    public class RateplansRequestHandler : IHandleAsync<RateplansRequest, RateplansResponse>
    {
        private readonly IUnitOfWork _unitOfWork;
        private ILog _log;
        readonly Interfaces.IExternalIdHelper _findByExternalIds;
        readonly Interfaces.IMergeSubcollections _mergeSubcollections;

        public RateplansRequestHandler(IUnitOfWork unitOfWork, Interfaces.IExternalIdHelper findByExternalIds, Interfaces.IMergeSubcollections mergeSubcollections)
        {
            _mergeSubcollections = mergeSubcollections;
            _findByExternalIds = findByExternalIds;
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<RateplansResponse> Handle(RateplansRequest message)
        {
            _log.Info(message);

            // Every rate plan in the message is used. An empty list gives no keys and no updates,
            // and the commit then has nothing queued.
            var keys = message.Rateplans.Select(a => a.Id).ToArray();
            _findByExternalIds.InitRateplans(keys);
            _findByExternalIds.InitLanguages();

            var rateplans = _findByExternalIds.GetOrCreateRateplan(keys);

            foreach (var item in message.Rateplans)
            {
                // Matches on ExternID, the same value used as a key above.
                var rtp = rateplans.Where(f => f.ExternID == item.Id).FirstOrDefault();

                rtp.Naam = item.Name;
                rtp.Actiefdagen = item.ActiveDays;
                rtp.Toeslag = item.Addition;
                rtp.ToeslagExtraChild = item.AdditionExtraChild;
                rtp.ToeslagExtraPerson = item.AdditionExtraPerson;
                rtp.ToeslagExtraSenior = item.AdditionExtraSenior;
                rtp.ToeslagQuad = item.AdditionQuad;
                rtp.ToeslagSingle = item.AdditionSingle;
                rtp.ToeslagTriple = item.AdditionTriple;
                rtp.Aankomstdagen = item.ArrivalDays;
                rtp.BeschikbaarEigenwebsite = item.AvailableOwnWebsite;
                rtp.BetaalVoorNa = item.PaymentBeforeOrAfter;
                rtp.AanbetalingsVoorNa = item.PrePaymentBeforeOrAfter;
                rtp.CanCombine = item.CanCombine;
                rtp.ChannelManagerCode = item.ChannelManagerCode;
                rtp.Vertrekdagen = item.DepartureDays;
                rtp.Vanaf = item.From;
                rtp.TotenMet = item.Until;
                // Deletion arrives as a flag and is stored as such. The row itself is kept and
                // still updated below.
                rtp.IsDeleted = item.IsDeleted;
                rtp.IsPercentage = item.IsPercentage;
                // The last-changed time is taken from the message, not set here.
                rtp.DatumtijdLaatstGewijzigd = item.LastChanged;
                // Seven per-weekday maximum stays and, below them, seven minimum stays are each
                // copied one to one. The assignments do not run Monday first, so check the day
                // pairing when editing them.
                rtp.MaxStayVr = item.MaxStayFr;
                rtp.MaxStayMa = item.MaxStayMo;
                rtp.MaxStayZa = item.MaxStaySa;
                rtp.MaxStayZo = item.MaxStaySu;
                rtp.MaxStayDo = item.MaxStayTh;
                rtp.MaxStayDi = item.MaxStayTu;
                rtp.MaxStayWo = item.MaxStayWe;
                rtp.MinStayVr = item.MinStayFr;
                rtp.MinStayMa = item.MinStayMo;
                rtp.MinStayZa = item.MinStaySa;
                rtp.MinStayZo = item.MinStaySu;
                rtp.MinStayDo = item.MinStayTh;
                rtp.MinStayDi = item.MinStayTu;
                rtp.MinStayWo = item.MinStayWe;
                rtp.BetaalDatumsoort = item.PaymentDateKind;
                rtp.Betaalperiode = item.PaymentDays;
                rtp.AanbetalingsDatumsoort = item.PrePaymentDateKind;
                rtp.Aanbetalingsperiode = item.PrePaymentDaysBefore;
                rtp.Aanbetalingspercentage = item.PrePaymentPercentage;

                // The first lambda pairs a stored description with an incoming one by language ID.
                // The second copies the language ID and text onto a stored description, links it
                // to the rate plan and queues it for update. The third deletes a stored one.
                _mergeSubcollections.MergeCollections<RateplanLand, RateplanDescription>(rtp.RateplanLand, item.RateplanDescriptions,
                    (a, b) => a.TaalID == _findByExternalIds.GetOrCreateLanguage(b.LanguageId).ID,
                    (a, b) =>
                    {
                        a.TaalID = _findByExternalIds.GetOrCreateLanguage(b.LanguageId).ID;
                        a.Omschrijving = b.Description;
                        // An ID of 0 means the rate plan is not yet stored, so the link is set
                        // through the object rather than through RateplanID, which would still be
                        // 0.
                        if (rtp.ID == 0)
                            a.Rateplan = rtp;
                        else
                            a.RateplanID = rtp.ID;

                        _unitOfWork.RateplanLand.Update(a);
                    },
                    (a) => {
                        // Note: need to detach the entry or EF will throw an exception on the delete of a foreign key
                        a.Rateplan = null;
                        a.Taal = null;
                        _unitOfWork.RateplanLand.Delete(a);
                    });

                _unitOfWork.Rateplan.Update(rtp);
            }
            // Unlike the feature handler, no DetectChanges call comes before this commit.
            await _unitOfWork.CommitAsync();

            return new RateplansResponse { Success = true };
        }
    }
}
