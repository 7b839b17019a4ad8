/*
 * Pushes selected accommodations to the external platform. The handler reads the park's platform
 * credentials and loads the accommodations whose IDs appear in the request's update channel
 * entries. Each one is mapped, with its costs, descriptions and image metadata, into a single OTA
 * accommodations request, which the platform helper then sends. The helper must be initialized
 * with the login name and API key before the send, and nothing is sent when either credential is
 * blank.
 */
using Garrofen.Business.Interfaces.Requests.OTA_Client;
using Garrofen.Business.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Linq;
using Garrofen.OTA.Classes.Definitions;
using System.Threading.Tasks;
using Garrofen.OTA.Classes;

namespace Garrofen.Business.Handlers.OTA_Client
{
    public class UpdateAccommodationToGarrofenPlatformHandler : IHandleAsync<UpdateAccommodationToGarrofenPlatformRequest>
    {
        IUnitOfWork _unitOfWork;
        readonly IGarrofenPlatformHelper garrofenPlatformHelper;

        #region Constructors

        public UpdateAccommodationToGarrofenPlatformHandler(IUnitOfWork unitOfWork, IGarrofenPlatformHelper garrofenPlatformHelper)
        {
            this.garrofenPlatformHelper = garrofenPlatformHelper;
            _unitOfWork = unitOfWork;
        }

        #endregion Constructors

        #region Public methods
        public async Task Handle(UpdateAccommodationToGarrofenPlatformRequest message)
        {
            // Only the first park row is read, and its credentials decide whether anything is
            // sent.
            var park = _unitOfWork.Park.AsNoTracking().FirstOrDefault();
            // Deferred projection of the requested IDs. The Contains call below is translated into
            // an IN filter when ToList runs the query.
            var List = message.UpdateChannel.Select(u => u.UpdateID);
            // Descriptions with their language and the cost rows are loaded together with the
            // accommodations, so the mapping loop reads them from memory.
            var query = _unitOfWork.Accommodatie.IncludeOptimizedByPath("AccommodatieLand.Taal").IncludeOptimized(a => a.AccommodatieKosten);

            var accommodaties = query.Where(a => List.Contains(a.ID)).ToList();

            if (!string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginName) && !string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginAPIKey))
            {
                // Init must run before Accommodations is called, because it supplies the login
                // name and API key the request uses.
                garrofenPlatformHelper.Init(park.GarrofenPlatformLoginName, park.GarrofenPlatformLoginAPIKey);

                var accsRequest = new AccommodationsRequest();

                foreach (var acc in accommodaties)
                {
                    // Copies the accommodation field by field. The availability enum is cast
                    // through its underlying value, and the group and owner IDs are sent as
                    // strings.
                    var accDest = new Accommodation()
                    {
                        Name = acc.Naam, 
                        Id = acc.ID.ToString(), 
                        AccommodationAvailability = (Garrofen.OTA.Classes.Definitions.AccommodationAvailability)acc.AccommodationAvailability, 
                        Address = acc.Adres, 
                        ArrivalTime = acc.Aankomsttijd,
                        LinkedAccommodations = acc.LinkedAccommodations,
                        NumberOfPetsAllowed = acc.AantalHuisdieren,
                        OnlineAvailable = acc.OnlineBeschikbaar,
                        OnlineAvailableUntil = acc.OnlineBoekenTotEnMet,
                        PetsAllowed = acc.HuisdierenToegestaan,
                        OwnerShowInPortal = acc.BeschikbaarInEigenarenOmgeving,
                        PrePaymentAmount = acc.AanbetalingsBedrag,
                        City = acc.Plaats, 
                        Code = acc.Code, 
                        Color = acc.KleurInPlanbord, 
                        ColorHeader = acc.ColorHeader, 
                        DateChanged = acc.DatumtijdLaatstGewijzigd, 
                        DepartureTime = acc.Vertrektijd,
                        ExludeFromReports = acc.ExludeFromReports,
                        FreeField1 = acc.VrijVeld1,
                        FreeField2 = acc.VrijVeld2,
                        FreeField3 = acc.VrijVeld3,
                        FreeField4 = acc.VrijVeld4,
                        FreeField5 = acc.VrijVeld5,
                        GeoCode = acc.GeoCode,
                        MinGuestCount = acc.MinAantalPersonen,
                        GroupId = acc.ReserveringGroepID.ToString(),
                        IsDeleted = acc.IsDeleted,
                        IsMaster = acc.IsMaster,
                        IsObject = acc.IsObject,
                        SpecificationCode = acc.SpecificatieCode,
                        OwnerCanSeeRevenue = acc.OmzetEigenaarTonen, 
                        Location = acc.Locatie,
                        Memo = acc.Memo,
                        NumberOfBeds = acc.Slaapplaatsen, 
                        Owner = acc.Eigenaar.ToString(),
                        OwnerPouleRevenu = acc.AfrekenenUitPoule,
                        PrePaymentPercentage = acc.AanbetalingsPercentage,
                        UrlWebsite = acc.UrlWebsite,
                        Zipcode = acc.Postcode
                    };

                    // Costs, descriptions and images start as empty lists, so an accommodation
                    // without related rows is sent with empty collections.
                    accDest.Costs = new System.Collections.Generic.List<AccommodationCosts>();
                    foreach (var accountKost in acc.AccommodatieKosten)
                    {
                        // Each cost link carries the extra-cost ID as a string, plus its
                        // condition, condition field, condition type and condition value.
                        accDest.Costs.Add(new AccommodationCosts() { CostId = accountKost.ExtraKosten.ToString(), Condition = accountKost.Conditie, ConditionField = accountKost.ConditieVeld, ConditionType = accountKost.ConditieType, ConditionValue = accountKost.ConditieWaarde });
                    }

                    accDest.Descriptions = new System.Collections.Generic.List<AccommodationDescription>();
                    foreach(var accDescription in acc.AccommodatieLand)
                    {
                        // LanguageId takes the language's description text, and Description and
                        // DescriptionLong both receive the same description text.
                        accDest.Descriptions.Add(new AccommodationDescription() { Description = accDescription.Omschrijving,LanguageId=accDescription.Taal.Omschrijving,DescriptionLong=accDescription.Omschrijving});
                    }

                    // Runs one query per accommodation and selects only the image ID, description,
                    // name and order number, so the image content itself is not loaded.
                    var tmp = _unitOfWork.AccommodatieAfbeelding.FindWhere(a => a.Accommodatie == acc.ID).Select(a => new { a.ID, a.Beschrijving, a.Naam, a.OrderNumber }).ToList();
                    accDest.Images = new System.Collections.Generic.List<AccommodationImage>();
                    foreach (var accImages in tmp)
                    {
                        // Afbeelding is filled with BitConverter's byte form of the image ID, and
                        // the other fields are copied from the projected row.
                        accDest.Images.Add(new AccommodationImage() { Afbeelding = System.BitConverter.GetBytes(accImages.ID), Beschrijving = accImages.Beschrijving, Naam = accImages.Naam, OrderNumber = accImages.OrderNumber });
                    }
                    // Each mapped accommodation is added to the shared request, so all of them are
                    // sent in one call.
                    accsRequest.Accommodations.Add(accDest);
                }

                // Sends every mapped accommodation to the platform in a single awaited call after
                // the loop has finished.
                var response = await garrofenPlatformHelper.Accommodations(accsRequest);
            }
         }
        #endregion Public methods
    }
}
