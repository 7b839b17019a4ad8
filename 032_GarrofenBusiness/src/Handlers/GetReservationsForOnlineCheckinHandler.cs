/*
 * Returns the accommodation reservations of a customer who has verified an email together with an
 * OpenId, enriched with image and logo URLs, for online check-in. Handle first requires a
 * non-deleted, verified customer matching both values, then gathers every customer record matching
 * either value. It filters reservations by status and, with a platform key, by that key's parks,
 * and projects accommodation lines from the reservation view. Images come from a cache stamped
 * with the newest accommodation change date, or are reloaded directly when a platform key is
 * given. Finally every matched customer is bound to the OpenId as verified, a configured webhook
 * may be called, and the list is sorted by arrival date.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.Online.Models;
using ServiceStack;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Haal de reserveringen voor online check-in op
    /// </summary>
    public class GetReservationsForOnlineCheckinHandler : IHandleAsync<GetReservationsForOnlineCheckin, List<ReservationBaseInfo>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ISettingsController _settingscontroller;
        private readonly Microsoft.Extensions.Configuration.IConfiguration _configuration;
        /// <summary>
        /// Holds the image list per customer, keyed on email and OpenId and stamped with a change
        /// date.
        /// </summary>
        private readonly ICacheClient _cacheclient;

        public GetReservationsForOnlineCheckinHandler(IUnitOfWork unitOfWork, ISettingsController settingscontroller, Microsoft.Extensions.Configuration.IConfiguration configuration, ICacheClient cacheclient)
        {
            _logger = LogManager.GetLogger(this.GetType());
            _UnitOfWork = unitOfWork;
            _configuration = configuration;
            _settingscontroller = settingscontroller;
            _cacheclient = cacheclient;
        }

        public async Task<List<ReservationBaseInfo>> Handle(GetReservationsForOnlineCheckin message)
        {
            // Without a usable email or OpenId nothing can be matched, so an empty list is
            // returned before any database access; the literal text "null" counts as a missing
            // email.
            if (message.Email.IsNullOrEmptyOrWhiteSpace() || message.Email == "null" || message.OpenId.IsNullOrEmptyOrWhiteSpace())
                return new List<ReservationBaseInfo>();

            // Only a non-deleted customer whose OpenId and email both match and whose email is
            // verified lets the request through; later steps match on either value alone.
            if (!_UnitOfWork.Klant.FindAll().Any(k => k.IsDeleted == null && k.Openid == message.OpenId && k.Email == message.Email && k.EmailVerified)) // Email wijzigen is nog niet mogelijk
                return new List<ReservationBaseInfo>();

            var settingsOnline = await _settingscontroller.GetSettingsOnlineAsync();
            var settings = await _settingscontroller.GetSettingsAsync();
            var BoekenPerGroep = settings.BoekenPerGroep;
            var username = settingsOnline.Gebruikersnaam;

            // Either value is enough here, so a record sharing only the email or only the OpenId
            // also contributes reservations and is updated at the end.
            var klantIds = await _UnitOfWork.Klant.FindWhere(k => (k.Email == message.Email || k.Openid == message.OpenId)).Select(k => k.ID).ToListAsync();

            var parks = _UnitOfWork.Park.FindWhere(p => p.GarrofenPlatformLoginAPIKey == message.PlatformKey);

            // Keyed by park ID so each reservation can look up its park's login name in the loop
            // below.
            var dicParks = await parks.Select(p => new { p.ID, p.GarrofenPlatformLoginName, p.Name }).ToDictionaryAsync(p => p.ID);
            var parkIds = dicParks.Keys.ToList();

            // Only reservations whose Status is one of these codes are returned.
            var statussen = new int[] { 7, 0, 1, 2, 16 };
            // The park check is skipped for a null or empty platform key. A reservation qualifies
            // when a matched customer is its booking customer or its invoice customer.
            List<int> ids = await _UnitOfWork.Reservering.FindWhere(r => ((message.PlatformKey == null || message.PlatformKey == "") || (r.ParkID != null && parkIds.Contains(r.ParkID.Value))) && statussen.Contains(r.Status) && (klantIds.Contains(r.KlantID) || klantIds.Contains(r.FactuurKlantID.Value))).Select(r => r.ID).ToListAsync();

            // Each matching view row that is a visible accommodation line becomes one item. The
            // invoice number replaces the reservation number when the setting is on and one
            // exists. CustomerName stays empty when the booking customer is one of the matched
            // records, so it is filled only for reservations reached through the invoice customer.
            var query = _UnitOfWork.ReserveringenView.AsNoTracking().Where(r => r.Accommodatie != null && r.RegelSoort == Data.Models.RegelSoort.Accommodatie && r.HideOnPrint == false && ids.Contains(r.ID)).Select(r => new ReservationBaseInfo()
            {
                ReservationNumber = (settingsOnline.ShowInvoiceNumber && r.Factuurnummer != null) ? r.Factuurnummer.Value : r.Reserveringnummer.Value,
                ReservationGuid = r.OnlineCheckinId.ToString(),
                ArrivalDate = r.Aankomstdatum,
                DepartureDate = r.Vertrekdatum,
                CustomerId = r.KlantID,
                InvoiceId = r.FactuurKlantID,
                CustomerName = klantIds.Contains(r.KlantID) ? "" : r.Contactpersoon,
                ParkID = r.ParkID,
                AccommodationImage = "",
                AccommodationId = r.Accommodatie,
                Description = r.Omschrijving,
                GroepId = r.GroepId,
                NumberOfPersons = r.AantalPersonen.Value,
            });

            var reservations = await query.ToListAsync();
            // Both are deferred selections over the loaded list and are evaluated again by each
            // query that uses them.
            var accIds = reservations.Select(r => r.AccommodationId);
            var groupIds = reservations.Select(r => r.GroepId);

            string cacheKey = $"GetReservationsForOnlineCheckin_{message.Email}_{message.OpenId}";
            // Passed to the cache as the change date; it stays DateTime.MinValue when no
            // reservations were found.
            var lastChanged = DateTime.MinValue;
            if (accIds.Any() || groupIds.Any())
            {
                // Newest change time over the reservations' own accommodations and every
                // accommodation in their groups.
                lastChanged = (await _UnitOfWork.Accommodatie.AsNoTracking()
                         .Where(a => a.IsDeleted == null && (accIds.Contains(a.ID) || groupIds.Contains(a.ReserveringGroepID))).Select(a => a.DatumtijdLaatstGewijzigd.Value).MaxAsync());
            }

            // The loader keeps, per accommodation, the single image with the lowest OrderNumber.
            var images = await _cacheclient.GetOrAddWithDateChangedAsync<ImageDto>(cacheKey, async (s, c) => await _UnitOfWork.Accommodatie.AsNoTracking()
                .Join(_UnitOfWork.AccommodatieAfbeelding.AsNoTracking(), a => a.ID, af => af.Accommodatie, (a, af) => new { a, af })
                .Where(r => r.a.IsDeleted == null && (accIds.Contains(r.a.ID) || groupIds.Contains(r.a.ReserveringGroepID))).Select(r => new ImageDto { ID = r.a.ID, IsMaster = r.a.IsMaster, ReserveringGroepID = r.a.ReserveringGroepID, AfbeeldingID = r.af.ID, OrderNumber = r.af.OrderNumber })
                .GroupBy(a => a.ID)
                .OrderBy(group => group.Key)
                .Select(i => i.OrderBy(i2 => i2.OrderNumber).FirstOrDefault())
                .ToListAsync(), lastChanged);

            // With a platform key the cached list is replaced by every image of those
            // accommodations, and the image ID is read from the Afbeelding bytes instead of the
            // image row ID.
            if (!message.PlatformKey.IsNullOrEmptyOrWhiteSpace())
            {
                var imagesParks = await _UnitOfWork.Accommodatie.AsNoTracking()
                .Join(_UnitOfWork.AccommodatieAfbeelding.AsNoTracking(), a => a.ID, af => af.Accommodatie, (a, af) => new { a, af })
                .Where(r => r.a.IsDeleted == null && (accIds.Contains(r.a.ID) || groupIds.Contains(r.a.ReserveringGroepID))).Select(r => new { r.a.ID, r.a.IsMaster, r.a.ReserveringGroepID, AfbeeldingID = r.af.Afbeelding, r.af.OrderNumber })
                .ToListAsync();
                // A null Afbeelding gives 0; otherwise its first four bytes are read as an int in
                // machine byte order.
                images = imagesParks.ConvertAll(a => new ImageDto(a.ID, a.IsMaster, a.ReserveringGroepID, a.AfbeeldingID == null ? 0 : BitConverter.ToInt32(a.AfbeeldingID, 0), a.OrderNumber)).ToList();
            }

            // Names are loaded only for the reservations' own accommodations, not for group
            // members.
            var accNames = await _UnitOfWork.Accommodatie.AsNoTracking().Where(a => a.IsDeleted == null && accIds.Contains(a.ID)).Select(a => new { a.ID, a.Naam }).ToListAsync();

            // ParkID must be unique in this table, since ToDictionaryAsync rejects duplicate keys.
            var dicAccHost = await _UnitOfWork.OTA_Access.FindAll().ToDictionaryAsync(a => a.ParkID);


            foreach (var reservation in reservations)
            {
                List<ImageDto> reservationImages = new List<ImageDto>();
                if (BoekenPerGroep)
                {
                    // With group booking the reservation shows images of every accommodation in
                    // its group, master accommodations first, then by accommodation ID and image
                    // order.
                    reservationImages = images.Where(a => a.ReserveringGroepID == reservation.GroepId).OrderByDescending(a => a.IsMaster).ThenBy(a => a.ID).ThenBy(af => af.OrderNumber).ThenBy(af => af.AfbeeldingID).ToList();
                }
                else
                {
                    // Otherwise only images of the reservation's own accommodation are used, in
                    // image order.
                    reservationImages = images.Where(a => a.ID == reservation.AccommodationId).OrderBy(a => a.OrderNumber).ThenBy(a => a.AfbeeldingID).ToList();
                }

                reservation.InternalAccommodationName = accNames.Where(a => a.ID == reservation.AccommodationId).Select(a => a.Naam).FirstOrDefault();

                string platformkey;
                if (!string.IsNullOrWhiteSpace(message.PlatformKey))
                {
                    //zoek juiste account op, houd rekening met mobiel met logins onder 1 park
                    reservation.ParkKey = (!dicParks.ContainsKey(reservation.ParkID.Value)) ? "" : dicParks[reservation.ParkID.Value].GarrofenPlatformLoginName;
                    // The key becomes the login name from the park's access record; a park not in
                    // the platform key's set gives an empty key.
                    platformkey = (!dicParks.ContainsKey(reservation.ParkID.Value)) ? "" : dicAccHost[dicParks[reservation.ParkID.Value].ID].LoginName;

                    reservation.Logo = (!dicParks.ContainsKey(reservation.ParkID.Value)) ? "" : $"https://cdn.example/{platformkey}/settings5.webp";
                }
                else
                {
                    // Without a platform key every URL uses the user name from the online
                    // settings.
                    platformkey = username;
                }

                reservation.Logo = $"https://cdn.example/{platformkey}/settings5.jpg";
                reservation.LogoWebp = $"https://cdn.example/{platformkey}/settings5.webp";
                // The first image of the ordering above becomes the thumbnail.
                var imageId = reservationImages.FirstOrDefault()?.AfbeeldingID;

                if (imageId != null)
                {
                    reservation.AccommodationImage = string.Format("https://cdn.example/{0}/{1}_small.jpg", platformkey, imageId.Value);
                    reservation.AccommodationImageWebp = string.Format("https://cdn.example/{0}/{1}_400.webp", platformkey, imageId.Value);
                }
                else
                {
                    reservation.AccommodationImage = "";
                    reservation.AccommodationImageWebp = "";
                }

                reservation.ImageUrlPrefix = $"https://cdn.example/{platformkey}/";
                // The full ordered ID list lets the client build further URLs from ImageUrlPrefix.
                reservation.ImageIds = reservationImages.Select(x => x.AfbeeldingID).ToList();
                // Counts calendar days from the local date, so an arrival tomorrow gives 1 and a
                // past arrival a negative number.
                reservation.DaysToGo = (reservation.ArrivalDate.Date - DateTime.Now.Date).Days;
            }

            // Picks the matched customers not yet bound to this OpenId or not yet verified;
            // records already linked and verified are left untouched.
            var klanten = await _UnitOfWork.Klant.FindWhere(k => klantIds.Contains(k.ID) && (k.Openid == null || k.Openid == "" || k.Openid != message.OpenId || k.EmailVerified == false)).ToListAsync();
            foreach (var klant in klanten)
            {
                klant.Openid = message.OpenId;
                klant.EmailVerified = true;
                // Each updated record also gets a fresh Guid.
                klant.Guid = Guid.NewGuid();
            }
            await _UnitOfWork.Klant.UpdateAllAsync(klanten);

            // Runs only when records were changed and a platform key was given; any failure of the
            // webhook call is swallowed so the result is still returned.
            if (klanten.Any() && !string.IsNullOrWhiteSpace(message.PlatformKey))
            {
                try
                {
                    var webhook = _configuration["BookzoplatformWebhook"];
                    if (!string.IsNullOrWhiteSpace(webhook))
                        webhook.GetStringFromUrl();
                }
                catch { }
            }

            // Final order is by arrival date, independent of the query order.
            reservations = reservations.OrderBy(r => r.ArrivalDate).ToList();

            return reservations;
        }
    }
}
