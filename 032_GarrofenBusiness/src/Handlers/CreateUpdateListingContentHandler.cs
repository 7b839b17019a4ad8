/*
 * Pushes one accommodation's content to an Airbnb listing and records the result in the local
 * database. Handle loads the first settings rows and the accommodation with its channel settings,
 * translations, images and rooms, creates the remote listing when no identifier exists, then reads
 * the current remote listing to decide how far to sync. Depending on the synchronization category
 * it either stops after the listing update or goes on to push descriptions, rooms and photos.
 * Rooms are pushed before photos because photo names point into the room list. Remote room and
 * photo ids with their hashes are kept as JSON in the channel setting's metadata, so a later run
 * updates only changed items and deletes removed ones. Every AirbnbController call gets a callback
 * that stores a refreshed access token and expiry on the settings row, and the next CommitAsync
 * saves it.
 */
using Garrofen.Airbnb;
using Garrofen.Airbnb.Models;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using DevExpress.XtraRichEdit;
using ServiceStack;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers
{
    public class CreateUpdateListingContentHandler : IHandleAsync<CreateUpdateListingContent, string>
    {
        private readonly ILog _log;
        /// <summary>
        /// Repositories shared by every step; all changes, including token refreshes, are saved
        /// through its CommitAsync.
        /// </summary>
        private readonly IUnitOfWork _UnitOfWork;
        /// <summary>
        /// Passed to every AirbnbController call and to GetAccommdationsHandlerAsync.
        /// </summary>
        private readonly ICacheClient _cacheClient;
        /// <summary>
        /// Used only to run SyncToStorage for the listing identifier once the listing exists.
        /// </summary>
        private readonly IAirbnbHelper _airbnbHelper;

        public CreateUpdateListingContentHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient, IAirbnbHelper airbnbHelper)
        {
            this._UnitOfWork = unitOfWork;
            this._cacheClient = cacheClient;
            this._airbnbHelper = airbnbHelper;
        }

        /// <summary>
        /// Returns the remote listing identifier, or an empty string when no accommodation matches
        /// message.ObjectId.
        /// </summary>
        public async Task<string> Handle(CreateUpdateListingContent message)
        {
            // Only the first row of each settings table is used; setting supplies the credentials
            // and receives refreshed tokens.
            var setting = this._UnitOfWork.Instelling.FindAll().FirstOrDefault();
            var instellingenOnline = this._UnitOfWork.InstellingenOnline.FindAll().FirstOrDefault();
            // Loads in one go the related collections that CreateListing, AddDescriptions,
            // AddRooms and AddImages read, including the nested room features with their Kenmerk
            // and the sleep places.
            var accommodation = this._UnitOfWork.Accommodatie
                .IncludeOptimized(a => a.AccommodatieChannelSettings)
                .IncludeOptimized(a => a.AccommodatieLand)
                .IncludeOptimized(a => a.AccommodatieAfbeelding)
                .IncludeOptimizedByPath("AccommodationRoom.AccommodationRoomFeature.Kenmerk")
                .IncludeOptimizedByPath("AccommodationRoom.SleepPlaces")
                .Where(a => a.ID == message.ObjectId)
                .FirstOrDefault();
            if (accommodation == null)
                return "";

            // Only a channel setting with ChannelType 5 and a non-null identifier is reused; any
            // other leaves airBnbID null, so a new setting is made below.
            var airBnbID = accommodation.AccommodatieChannelSettings.Where(s => s.ChannelType == 5 && s.ChannelAccommodatieIdentifier != null).FirstOrDefault();

            AirbnbMetaData existingmetaData = null;
            // Blank metadata and JSON that yields null both end in an empty AirbnbMetaData, so
            // AddRooms and AddImages start with no known remote items.
            if (airBnbID != null && !airBnbID.ChannelMetaData.IsNullOrEmptyOrWhiteSpace())
            {
                existingmetaData = airBnbID.ChannelMetaData.FromJson<AirbnbMetaData>();
            }
            if (existingmetaData == null)
            {
                existingmetaData = new AirbnbMetaData();
            }

            var getlisting = new GetAccommdationsHandlerAsync(this._UnitOfWork, this._cacheClient);
            // This setting exists only in memory until CreateListing calls Update on it and
            // commits.
            if (airBnbID == null)
            {
                airBnbID = new AccommodatieChannelSetting
                {
                    ChannelType = 5,
                    AccommodatieID = accommodation.ID
                };
            }

            // Has to be worked out before CreateListing, which fills in the identifier for new
            // listings.
            var isNewListing = airBnbID.ChannelAccommodatieIdentifier.IsNullOrEmptyOrWhiteSpace();

            await this.CreateListing(setting, instellingenOnline, accommodation, airBnbID);

            // The outgoing listing payload needs the identifier, because UpdateListing sends it to
            // the remote listing.
            message.AirbnbListing.id = airBnbID.ChannelAccommodatieIdentifier;

            await this._airbnbHelper.SyncToStorage(airBnbID.ChannelAccommodatieIdentifier);

            var currentlisting = await AirbnbController.GetListings(setting, message.AirbnbListing.id, 1, (code) =>
             {
                 setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                 setting.AirbnbAccesstoken = code.access_token;
                 this._UnitOfWork.Instelling.Update(setting);
             }, this._cacheClient);

            // When the remote returns no listing, the requested category stands in for the current
            // one.
            var currentcat = currentlisting.Any() ? currentlisting[0].synchronization_category : message.AirbnbListing.synchronization_category;

            await this.UpdateListing(message, setting, accommodation, currentcat, currentlisting.FirstOrDefault(), isNewListing);

            // Two early exits: when the remote listing is not on full sync and the request keeps
            // the current category, or when only rates and availability are synced. Each still
            // commits, so a new channel setting and refreshed tokens are saved.
            if (currentlisting[0].synchronization_category != "sync_all" && message.AirbnbListing.synchronization_category == "Keep current")
            {
                await this._UnitOfWork.CommitAsync();
                return airBnbID.ChannelAccommodatieIdentifier;
            }
            if (message.AirbnbListing.synchronization_category == "sync_rates_and_availability")
            {
                await this._UnitOfWork.CommitAsync();
                return airBnbID.ChannelAccommodatieIdentifier;
            }

            // From here on only the full-sync path runs: descriptions, then rooms, then photos.
            await this.AddDescriptions(setting, accommodation, airBnbID);

            // The previous metadata rooms are matched by local room ID; the returned list holds
            // the remote room ids that AddImages needs.
            var rooms = await this.AddRooms(setting, accommodation, airBnbID, existingmetaData.AirbnbRooms);

            existingmetaData.AirbnbPhotos = await this.AddImages(setting, accommodation, airBnbID, existingmetaData.AirbnbPhotos, rooms);
            existingmetaData.AirbnbRooms = rooms;
            // The metadata is serialized back so the next run can compare hashes and find remote
            // items to delete.
            airBnbID.ChannelMetaData = existingmetaData.ToJson();
            this._UnitOfWork.AccommodatieChannelSetting.Update(airBnbID);
            await this._UnitOfWork.CommitAsync();
            return airBnbID.ChannelAccommodatieIdentifier;
        }

        /// <summary>
        /// Maps a local bed type to an Airbnb bed string; the two bunk-style types map to
        /// double_bed and single_bed, and any unlisted value falls back to single_bed.
        /// </summary>
        private static string GetBedType(BedType bedType)
        {
            switch (bedType)
            {
                case BedType.Single: return "single_bed";
                case BedType.Double: return "double_bed";
                case BedType.FutonMat: return "futon_bed";
                case BedType.ExtralargeDouble: return "king_bed";
                case BedType.LargeDouble: return "queen_bed";
                case BedType.SofaBed: return "sofa_bed";
                case BedType.TweepersoonsHoogLaag: return "double_bed";
                case BedType.EenpersoonsHoogLaag: return "single_bed";
                case BedType.Bunk: return "bunk_bed";
                default: return "single_bed";
            }
        }

        /// <summary>
        /// Maps a local room type to an Airbnb room string; several types and any unlisted value
        /// become "other".
        /// </summary>
        private static string GetRoomType(AccommodationRoomType roomtype)
        {
            switch (roomtype)
            {
                case AccommodationRoomType.Extra: return "other";
                case AccommodationRoomType.LivingRoom: return "living_room";
                case AccommodationRoomType.Kitchen: return "kitchen";
                case AccommodationRoomType.ToiletBathroom: return "full_bathroom";
                case AccommodationRoomType.Toilet: return "half_bathroom";
                case AccommodationRoomType.Bedroom: return "bedroom";
                case AccommodationRoomType.Hall: return "entry";
                case AccommodationRoomType.Kast: return "other";
                case AccommodationRoomType.CV: return "other";
                case AccommodationRoomType.Office: return "office";
                case AccommodationRoomType.Garage: return "garage";
                case AccommodationRoomType.Storache: return "basement";
                case AccommodationRoomType.Garden: return "other";
                case AccommodationRoomType.Dining: return "dining_room";
                case AccommodationRoomType.Strandhuts: return "other";
                default: return "other";
            }
        }

        /// <summary>
        /// Builds one Airbnb room per local room, then creates, updates or keeps each against the
        /// previous metadata, and deletes remote rooms no longer present. Returns the entries to
        /// store as metadata.
        /// </summary>
        private async Task<List<AirbnbRoom>> AddRooms(Instelling setting, Accommodatie accommodation, AccommodatieChannelSetting airBnbID, IEnumerable<AirbnbRoom> airbnbRooms)
        {
            var rooms = new List<AirbnbRoom>();

            // The first living room gets number 0 and every other room takes the next counter
            // value. For example, Bedroom, LivingRoom, LivingRoom, Kitchen are numbered 1, 0, 2,
            // 3.
            int roomnumber = 1;
            foreach (var room in accommodation.AccommodationRoom)
            {
                var newroom = new AirbnbRoom
                {
                    roomId = room.ID,
                    listing_id = airBnbID.ChannelAccommodatieIdentifier,
                    room_type = GetRoomType(room.AccommodationRoomType)
                };
                foreach (var amenity in room.AccommodationRoomFeature)
                {
                    // Features with FeatureType.None are skipped before mapping.
                    if (amenity.Kenmerk.FeatureType != FeatureType.None)
                    {
                        string caption = AirbnbListing.GetAirbnbString(amenity.Kenmerk.FeatureType);
                        // Both of these feature types are sent as en_suite_bathroom, whatever
                        // string the general mapping returns.
                        if (amenity.Kenmerk.FeatureType == FeatureType.IndividuelleAfsluitbareBadkamer || amenity.Kenmerk.FeatureType == FeatureType.Bathroom)
                            caption = "en_suite_bathroom";

                        // Features whose mapping gives a blank string are left out.
                        if (!string.IsNullOrWhiteSpace(caption))
                            newroom.room_amenities.Add(new RoomAmenity { type = caption });
                    }
                }
                // Sleep places are counted per bed type. For example, two Single and one Double
                // give single_bed quantity 2 and double_bed quantity 1.
                var groups = room.SleepPlaces.GroupBy(s => s.BedType);
                foreach (var bedType in groups)
                {
                    newroom.beds.Add(new Garrofen.Airbnb.Models.Bed
                    {
                        type = GetBedType(bedType.Key),
                        quantity = bedType.Count()
                    });
                };

                if (room.AccommodationRoomType == AccommodationRoomType.LivingRoom && !rooms.Any(r => r.room_number == 0))
                {
                    newroom.room_number = 0;
                }
                else
                {
                    newroom.room_number = roomnumber;
                    roomnumber++;
                }

                // The stored hash is what the next run compares to decide whether the room must be
                // sent again.
                newroom.hashcode = newroom.GetHashCode();
                rooms.Add(newroom);
            }

            var newList = new List<AirbnbRoom>();
            foreach (var room in rooms)
            {
                // Empty bed and amenity lists are sent as null rather than as empty arrays.
                room.is_private = true;
                if (room.beds.Count == 0)
                {
                    room.beds = null;
                }
                if (room.room_amenities.Count == 0)
                {
                    room.room_amenities = null;
                }

                var existingRoom = airbnbRooms.Where(af => af.roomId == room.roomId).FirstOrDefault();
                if (existingRoom != null)
                {
                    // An unchanged hash means no remote call; a changed one reuses the stored
                    // remote room_id so the existing remote room is updated.
                    if (existingRoom.hashcode != room.hashcode)
                    {
                        room.room_id = existingRoom.room_id;
                        var response = await AirbnbController.UpdateRoom(setting, room, (code) =>
                        {
                            setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                            setting.AirbnbAccesstoken = code.access_token;
                            this._UnitOfWork.Instelling.Update(setting);
                        }, this._cacheClient);
                    }
                    // The old metadata entry is kept with the new hash, so its remote room_id
                    // carries over.
                    existingRoom.hashcode = room.hashcode;
                    newList.Add(existingRoom);
                }
                else
                {
                    var response = await AirbnbController.CreateRoom(setting, room, (code) =>
                    {
                        setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                        setting.AirbnbAccesstoken = code.access_token;
                        this._UnitOfWork.Instelling.Update(setting);
                    }, this._cacheClient);
                    // Only the local ID, the remote id from the create response and the hash are
                    // stored for new rooms.
                    newList.Add(new AirbnbRoom { roomId = room.roomId, room_id = response.id, hashcode = room.hashcode });
                }
            }

            // Previous remote rooms whose room_id is not in the kept list are deleted. listing_id
            // is set first because stored entries do not carry it.
            var keepids = newList.Select(n => n.room_id);
            IEnumerable<AirbnbRoom> todelete = airbnbRooms.Where(p => !keepids.Contains(p.room_id));
            foreach (var photo in todelete)
            {
                photo.listing_id = airBnbID.ChannelAccommodatieIdentifier;
                var response = await AirbnbController.DeleteRoom(setting, photo, (code) =>
                {
                    setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                    setting.AirbnbAccesstoken = code.access_token;
                    this._UnitOfWork.Instelling.Update(setting);
                }, this._cacheClient);
            }
            return newList;
        }

        /// <summary>
        /// Applies a category change first, then, only when the current remote category is
        /// sync_all, sends name, location, amenities and country code.
        /// </summary>
        private async Task UpdateListing(CreateUpdateListingContent message, Instelling setting, Accommodatie accommodation, string currentcat, AirbnbListing currentlisting, bool isNewListing)
        {
            // The category is sent on its own unless it is blank or "Keep current".
            if (!message.AirbnbListing.synchronization_category.IsNullOrEmptyOrWhiteSpace() && message.AirbnbListing.synchronization_category != "Keep current")
            {
                var cat = new Garrofen.Airbnb.Models.UpdateSyncCategory
                {
                    id = message.AirbnbListing.id,
                    synchronization_category = message.AirbnbListing.synchronization_category
                };
                var result = await AirbnbController.UpdateListing(setting, cat, (code) =>
                {
                    setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                    setting.AirbnbAccesstoken = code.access_token;
                    this._UnitOfWork.Instelling.Update(setting);
                }, this._cacheClient);
            }

            if (currentcat != "sync_all")
                return;

            // The category is cleared so the full content update below does not send it again.
            message.AirbnbListing.synchronization_category = null;
            message.AirbnbListing.name = accommodation.Naam;

            // Listings that existed before this run take their location from the accommodation.
            // New ones copy it from the fetched remote listing.
            if (!isNewListing)
            {
                // GeoCode must hold "lat,lng" with dot decimals, parsed with en-US culture;
                // "52.37,4.89" gives lat 52.37 and lng 4.89.
                message.AirbnbListing.lat = Decimal.Parse(accommodation.GeoCode.Split(',')[0], System.Globalization.CultureInfo.GetCultureInfo("en-US"));
                message.AirbnbListing.lng = Decimal.Parse(accommodation.GeoCode.Split(',')[1], System.Globalization.CultureInfo.GetCultureInfo("en-US"));
                message.AirbnbListing.street = accommodation.Adres;
                message.AirbnbListing.city = accommodation.Plaats;
                message.AirbnbListing.zipcode = accommodation.Postcode;
            }
            else
            {
                message.AirbnbListing.lat = currentlisting.lat;
                message.AirbnbListing.lng = currentlisting.lng;
                message.AirbnbListing.street = currentlisting.street;
                message.AirbnbListing.city = currentlisting.city;
                message.AirbnbListing.zipcode = currentlisting.zipcode;
            }

            // Amenities are built as a dynamic object keyed by category, each marked is_present
            // true; duplicate categories are added once.
            message.AirbnbListing.amenities = new System.Dynamic.ExpandoObject();
            foreach (var cat in message.AirbnbListing.amenity_categories)
            {
                dynamic newamenty = new System.Dynamic.ExpandoObject();
                newamenty.is_present = true;
                if (!((IDictionary<string, object>)message.AirbnbListing.amenities).ContainsKey(cat))
                    ((IDictionary<string, object>)message.AirbnbListing.amenities).Add(cat, newamenty);
            }

            // Amenities on the remote listing that were not requested (compared
            // case-insensitively) are sent with is_present false, so the update turns them off.
            if (currentlisting != null)
            {
                foreach (var amenty in currentlisting.amenities.ToList())
                {
                    if (!message.AirbnbListing.amenity_categories.Any(a => a.ToLower() == amenty.Key.ToLower()))
                    {
                        dynamic newamenty = new System.Dynamic.ExpandoObject();
                        newamenty.is_present = false;
                        if (!((IDictionary<string, object>)message.AirbnbListing.amenities).ContainsKey(amenty.Key))
                            ((IDictionary<string, object>)message.AirbnbListing.amenities).Add(amenty.Key, newamenty);
                    }
                }
            }

            // A missing LandID looks up ID 0; when no country is found, country_code is sent as
            // null.
            var land = this._UnitOfWork.Land.FindById(accommodation.LandID ?? 0);
            message.AirbnbListing.country_code = land?.LandcodeTweeLetterig;

            var updated = await AirbnbController.UpdateListing(setting, message.AirbnbListing, (code) =>
            {
                setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                setting.AirbnbAccesstoken = code.access_token;
                this._UnitOfWork.Instelling.Update(setting);
            }, this._cacheClient);
        }

        /// <summary>
        /// Does nothing when the channel setting already has an identifier. Otherwise it creates
        /// the remote listing, sets its currency and commits right away, so the new identifier is
        /// saved even if later steps fail.
        /// </summary>
        private async Task CreateListing(Instelling setting, InstellingenOnline instellingenOnline, Accommodatie accommodation, AccommodatieChannelSetting airBnbID)
        {
            if (string.IsNullOrWhiteSpace(airBnbID.ChannelAccommodatieIdentifier))
            {
                var listing = await AirbnbController.CreateListing(setting, accommodation.Naam, (code) =>
                {
                    setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                    setting.AirbnbAccesstoken = code.access_token;
                    this._UnitOfWork.Instelling.Update(setting);
                }, this._cacheClient);

                airBnbID.ChannelAccommodatieIdentifier = listing.listing.id;
                // EUR is used unless the online settings name another currency.
                string currency = "EUR";
                if (!string.IsNullOrWhiteSpace(instellingenOnline.CurrencyMyReservation))
                {
                    currency = instellingenOnline.CurrencyMyReservation;
                }
                try
                {
                    await AirbnbController.AirbnbListingPriceSettings(setting, listing.listing.id,
                        new ListingPriceSettings
                        {
                            pricing_setting = new PricingSetting
                            {
                                listing_id = listing.listing.id,
                                listing_currency = currency
                            }
                        }, true, (code) =>
                       {
                           setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                           setting.AirbnbAccesstoken = code.access_token;
                           this._UnitOfWork.Instelling.Update(setting);
                       }, this._cacheClient);
                }
                catch { } //Do not fail on price settings

                // The channel setting is saved here so the new identifier persists apart from the
                // rest of Handle.
                this._UnitOfWork.AccommodatieChannelSetting.Update(airBnbID);
                await this._UnitOfWork.CommitAsync();
            }
        }

        /// <summary>
        /// Sends one description per accommodation translation whose language matches a Taal row
        /// with a non-blank code. All of them go in a single request, which is sent even when the
        /// list is empty.
        /// </summary>
        private async Task AddDescriptions(Instelling setting, Accommodatie accommodation, AccommodatieChannelSetting airBnbID)
        {
            var languages = from t in this._UnitOfWork.Taal.FindAll()
                            select new { t.ID, t.Code };

            var list = new Garrofen.Airbnb.Models.PostAirbnbDescriptions();
            list.listing_descriptions = new List<ListingDescription>();
            list.id = airBnbID.ChannelAccommodatieIdentifier;
            foreach (var acc in accommodation.AccommodatieLand)
            {
                // The translation's Land value is matched against the language ID to find the
                // locale code.
                var langcode = languages.Where(l => l.ID == acc.Land).FirstOrDefault();
                if (langcode != null && !string.IsNullOrWhiteSpace(langcode.Code))
                {
                    string plain_summary = string.Empty;
                    string plain_space = string.Empty;
                    string plain_notes = string.Empty;
                    string plain_name = string.Empty;

                    // One RichEditDocumentServer is reused for the four texts. Square brackets
                    // become angle brackets before HTML parsing, so "[b]Sea[/b]" becomes
                    // "<b>Sea</b>" and plain text "Sea".
                    using (RichEditDocumentServer server = new RichEditDocumentServer())
                    {
                        server.HtmlText = acc.KorteOmschrijving?.Replace("[", "<").Replace("]", ">");
                        plain_summary = server.Text;
                        server.HtmlText = acc.OnlineOmschrijving?.Replace("[", "<").Replace("]", ">");
                        plain_space = server.Text;
                        server.HtmlText = acc.PrijsOmschrijving?.Replace("[", "<").Replace("]", ">");
                        plain_notes = server.Text;
                        server.HtmlText = acc.Omschrijving?.Replace("[", "<").Replace("]", ">");
                        // The listing name comes from the Omschrijving text.
                        plain_name = server.Text;
                    }
                    list.listing_descriptions.Add(new ListingDescription
                    {
                        listing_id = airBnbID.ChannelAccommodatieIdentifier,
                        locale = langcode.Code,
                        name = plain_name,
                        summary = plain_summary,
                        space = plain_space,
                        notes = plain_notes
                    });
                }
            }

            var desc = await AirbnbController.UpdateDescriptions(setting, list, (code) =>
            {
                setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                setting.AirbnbAccesstoken = code.access_token;
                this._UnitOfWork.Instelling.Update(setting);
            }, this._cacheClient);
        }

        /// <summary>
        /// Builds one Airbnb photo per accommodation image, works out its category and room from
        /// the image name, then creates, updates or keeps each against the previous metadata and
        /// deletes photos no longer present.
        /// </summary>
        private async Task<List<AirbnbPhoto>> AddImages(Instelling setting, Accommodatie accommodation, AccommodatieChannelSetting airBnbID, IEnumerable<AirbnbPhoto> airbnbPhotos, IList<AirbnbRoom> rooms)
        {
            List<AirbnbPhoto> photos = new List<AirbnbPhoto>();
            foreach (var image in accommodation.AccommodatieAfbeelding)
            {
                // The check comes before adding, so at most 76 photos are collected.
                if (photos.Count > 75)
                {
                    break;
                }
                // The hash input combines image bytes, name and description, so a change to any of
                // them causes an update.
                var base64String = System.Convert.ToBase64String(image.Afbeelding);
                var hash = base64String + ":" + image.Naam + image.Beschrijving;
                var amenity = "";
                var roomid = "";
                var naam = image.Naam;
                int roomNumber = -1;
                // A name such as "shower_chair:2" gives naam "shower_chair" and room index 2; a
                // non-numeric suffix gives -1, meaning no room.
                if (image.Naam.Contains(":"))
                {
                    naam = image.Naam.Split(':')[0];
                    if (!int.TryParse(image.Naam.Split(':')[1], out roomNumber))
                    {
                        roomNumber = -1; //General image of accommodation
                    }
                }
                // Only names in this set are sent as amenity photos; any other name gives a null
                // amenity.
                string[] accbnbrooms = { "ceiling_hoist", "disabled_parking_spot", "flat_smooth_pathway_to_front_door", "grab_rails_in_shower", "grab_rails_in_toilet", "home_step_free_access", "home_wide_doorway", "path_to_entrance_lit_at_night", "pool_hoist", "rollin_shower", "shower_chair", "step_free_access", "wide_doorway" };

                if (accbnbrooms.Contains(naam))
                {
                    amenity = naam;
                }
                else
                {
                    amenity = null;
                }

                // The index selects by position in the list from AddRooms, not by room_number; an
                // index outside the list gives no room.
                if (roomNumber >= 0 && roomNumber < rooms.Count)
                {
                    roomid = rooms[roomNumber].room_id;
                }
                else
                {
                    roomid = null;
                }

                // A room and an amenity give ROOM_AMENITY, an amenity alone LISTING_AMENITY, a
                // room alone ROOM, and neither LISTING.
                string category = "LISTING";
                if (!roomid.IsNullOrEmptyOrWhiteSpace() && !amenity.IsNullOrEmptyOrWhiteSpace())
                {
                    category = "ROOM_AMENITY";
                }
                else if (!amenity.IsNullOrEmptyOrWhiteSpace())
                {
                    category = "LISTING_AMENITY";
                }
                else if (!roomid.IsNullOrEmptyOrWhiteSpace())
                {
                    category = "ROOM";
                }

                // The caption falls back to the image name when the description is blank.
                photos.Add(new AirbnbPhoto
                {
                    caption = image.Beschrijving.IsNullOrEmptyOrWhiteSpace() ? image.Naam : image.Beschrijving,
                    category = category,
                    listing_id = airBnbID.ChannelAccommodatieIdentifier,
                    image = base64String,
                    hashcode = hash.GetHashCode(),
                    afbId = image.ID,
                    sort_order = image.OrderNumber,
                    amenity = amenity,
                    room_id = roomid
                });
            }

            var newList = new List<AirbnbPhoto>();
            foreach (var image in photos)
            {
                // Matched by local image ID; the same hash comparison as for rooms decides whether
                // an update is sent.
                var existingphoto = airbnbPhotos.Where(af => af.afbId == image.afbId).FirstOrDefault();
                if (existingphoto != null)
                {
                    if (existingphoto.hashcode != image.hashcode)
                    {
                        image.photo_id = existingphoto.photo_id;
                        var response = await AirbnbController.UpdatePhoto(setting, image, (code) =>
                        {
                            setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                            setting.AirbnbAccesstoken = code.access_token;
                            this._UnitOfWork.Instelling.Update(setting);
                        }, this._cacheClient);
                    }
                    existingphoto.hashcode = image.hashcode;
                    newList.Add(existingphoto);
                }
                else
                {
                    var response = await AirbnbController.CreatePhoto(setting, image, (code) =>
                    {
                        setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                        setting.AirbnbAccesstoken = code.access_token;
                        this._UnitOfWork.Instelling.Update(setting);
                    }, this._cacheClient);
                    // Only the local image ID, the remote photo id and the hash are stored for new
                    // photos.
                    newList.Add(new AirbnbPhoto { afbId = image.afbId, photo_id = response.id, hashcode = image.hashcode });
                }
            }

            // Previous remote photos whose photo_id is not kept, including images beyond the 76
            // limit, are deleted.
            var keepids = newList.Select(n => n.photo_id);
            IEnumerable<AirbnbPhoto> todelete = airbnbPhotos.Where(p => !keepids.Contains(p.photo_id));
            foreach (var photo in todelete)
            {
                var response = await AirbnbController.DeletePhoto(setting, photo, (code) =>
                {
                    setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                    setting.AirbnbAccesstoken = code.access_token;
                    this._UnitOfWork.Instelling.Update(setting);
                }, this._cacheClient);
            }
            return newList;
        }
    }
}
