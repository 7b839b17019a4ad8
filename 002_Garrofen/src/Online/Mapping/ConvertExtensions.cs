/*
 * Turns data-layer entities (reservations, accommodations, features, extra costs, settings,
 * booking tables and more) into the DTOs and view models that the online layer returns. Each
 * public method is an independent extension on one entity or on a list of them. They share a few
 * private helpers that map price and line kinds to DTO enums, round prices and build the list
 * price before discount. The list overload for extra costs passes each item to the single-item
 * overload, using the current time as the pricing window. Several methods change their input: the
 * feature overload fills null group names and sorts the list in place, and both booking-table
 * overloads sort their list by date in place.
 */
using Garrofen.Dto;
using Garrofen.Models;
using Garrofen.Shared;
using ServiceStack;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Garrofen.Online.Mapping
{
    /// <summary>
    /// Static class with no fields, so each method depends only on its arguments and the entities
    /// they reach through navigation properties.
    /// </summary>
    public static class ConvertExtensions
    {
        /// <summary>
        /// Copies a language entity's id, description and code into a Language DTO; a null entity
        /// throws NullReferenceException at the first property read.
        /// </summary>
        public static Dto.Language ToDto(this Data.Models.Taal taal)
        {
            return new Dto.Language
            {
                Id = taal.ID,
                Name = taal.Omschrijving,
                Code = taal.Code
            };
        }
        /// <summary>
        /// Builds one DTO per question in input order and copies each of its language variants, so
        /// the result has the same count as the input; an empty list gives an empty list.
        /// </summary>
        public static List<Dto.ReviewQuestion> ToDto(this List<global::ReviewQuestion> questions)
        {
            var rList = new List<Dto.ReviewQuestion>();

            foreach (var q in questions)
            {
                var rq = new Dto.ReviewQuestion {
                    ID = q.ID,
                    ReviewID = q.ReviewID,
                    Type = q.Type,
                    QuestionType = q.QuestionType,
                    Required = q.Required,
                    ShowInReview = q.ShowInReview,
                    ShowInTotals = q.ShowInTotals
                };

                // Entries are added straight to the new DTO's ReviewQuestionLanguage collection,
                // so that collection must already exist once Dto.ReviewQuestion is constructed.
                foreach (var l in q.ReviewQuestionLanguage)
                {
                    rq.ReviewQuestionLanguage.Add(new Dto.ReviewQuestionLanguage
                    {
                        ID = l.ID,
                        Description = l.Description,
                        LanguageID = l.LanguageID,
                        QuestionTypeValue = l.QuestionTypeValue,
                        ReviewQuestionID = l.ReviewQuestionID,
                        Title = l.Title
                    });
                }

                rList.Add(rq);
            }

            return rList;
        }

        /// <summary>
        /// Keeps only the id and name of each review; nothing else on the entity is carried over.
        /// </summary>
        public static List<Dto.Review> ToDto(this List<global::Review> reviews)
        {
            var rList = new List<Dto.Review>();

            foreach (var q in reviews)
            {
                var review = new Dto.Review { ID = q.ID, Name = q.Name };
                rList.Add(review);
            }

            return rList;
        }
        /// <summary>
        /// Maps each review result to the API response shape; LanguageID goes into Language, and
        /// each per-question result becomes a ResultValue keyed by its question id.
        /// </summary>
        public static List<Api.Responses.ReviewResult> ToDto(this List<global::ReviewResult> results)
        {
            var rList = new List<Api.Responses.ReviewResult>();
            foreach (var q in results)
            {
                var review = new Api.Responses.ReviewResult { Name = q.Name, City = q.City, Title = q.Title, Description = q.Description, DateTime = q.DateTime, Language = q.LanguageID, Average = q.Average };
                // Appends to the response's Results collection, which is expected to be non-null
                // straight after construction.
                foreach (var x in q.QuestionResults)
                {
                    review.Results.Add(new Api.Services.ResultValue { Id = x.ReviewQuestionID, Result = x.Resultvalue });
                }
                rList.Add(review);
            }
            return rList;
        }

        /// <summary>
        /// Reads Accommodatie.Value, so the booking row must have an accommodation set. Price and
        /// PriceBeforeDiscount both come from Prijs, so the DTO never shows a discount.
        /// </summary>
        public static FreeObject ToDto(this BoekTabel boekTabel)
        {
            return new Dto.FreeObject()
            {
                ObjectId = boekTabel.Accommodatie.Value,
                Price = boekTabel.Prijs,
                PriceBeforeDiscount = boekTabel.Prijs
            };
        }

        /// <summary>
        /// Maps each payment method's name to Description and its ledger account to LedgerNumber,
        /// one DTO per entity in input order.
        /// </summary>
        public static List<PaymentMethod> ToDto(this List<Data.Models.Betaalwijze> betaalwijzen)
        {
            var rList = new List<Dto.PaymentMethod>();

            foreach (var betaalwijze in betaalwijzen)
            {
                var pm = new Dto.PaymentMethod
                {
                    Id = betaalwijze.ID,
                    Description = betaalwijze.Naam,
                    LedgerNumber = betaalwijze.Grootboekrekening
                };

                rList.Add(pm);
            }

            return rList;
        }

        /// <summary>
        /// Each country gets a fresh Texts list that holds one CountryText per localized
        /// description, and each text's Taal value becomes LanguageId.
        /// </summary>
        public static List<Country> ToDto(this List<Data.Models.Land> result)
        {
            var rList = new List<Dto.Country>();
            foreach (var landen in result)
            {
                var l = new Dto.Country
                {
                    Id = landen.ID,
                    Name = landen.Landnaam,
                    CountryCode = landen.Landcode,
                    CountryCodeShort = landen.LandcodeTweeLetterig,
                    Texts = new List<CountryText>()
                };

                // An entity with no descriptions gives an empty Texts list, not null.
                foreach (var teksten in landen.LandOmschrijving)
                {
                    l.Texts.Add(new Dto.CountryText()
                    {
                        Id = teksten.ID,
                        LanguageId = teksten.Taal,
                        Name = teksten.Omschrijving
                    });
                }

                rList.Add(l);
            }

            return rList;
        }

        /// <summary>
        /// Copies the address fields and the id and name of each tour operator, one DTO per entity
        /// in input order.
        /// </summary>
        public static List<TouroperatorDto> ToDto(this List<Data.Models.Touroperator> tourOperators)
        {
            var rList = new List<Dto.TouroperatorDto>();

            foreach (var tourOperator in tourOperators)
            {
                var t = new Dto.TouroperatorDto
                {
                    City = tourOperator.Plaats,
                    Id = tourOperator.ID,
                    Name = tourOperator.Naam,
                    Address = tourOperator.Adres,
                    Country = tourOperator.Land,
                    PostalCode = tourOperator.Postcode
                };

                rList.Add(t);
            }

            return rList;
        }

        /// <summary>
        /// Maps customer entities one to one, including contact details, discount, IBAN and the
        /// linked owners.
        /// </summary>
        public static List<Dto.Customer> ToDto(this List<Data.Models.Klant> klanten)
        {
            var rList = new List<Dto.Customer>();

            foreach (var k in klanten)
            {
                // A null KlantType becomes 0 through GetValueOrDefault before the enum cast.
                // ConnectedOwners is turned into an array of email and name pairs read from each
                // link's ConnectedOwnerItem.
                rList.Add(new Dto.Customer
                {
                    City = k.Woonplaats,
                    CountryId = k.Land,
                    Email = k.Email,
                    FullName = k.Contactpersoon,
                    Address = k.Adres,
                    FirstName = k.Voornaam,
                    MiddleName = k.Tussenvoegsel,
                    LastName = k.Achternaam,
                    Housenumber = k.Huisnummer,
                    Streetname = k.Straat,
                    HousenumberAddition = k.HuisnummerToevoeging,
                    Phone = k.TelefoonMobiel,
                    Phone2 = k.TelefoonThuis,
                    Email2 = k.Email2,
                    CanEmail = k.Mailen,
                    CustomerType = (CustomerType)k.KlantType.GetValueOrDefault(),
                    Discount = k.KortingEigengebruik,
                    IBAN = k.IBAN,
                    LanguageId = k.Taal,
                    PostalCode = k.Postcode,
                    Salutation = k.Aanhef,
                    Id = k.ID,
                    ShowOwnerRevenue = k.OmzetEigenaarTonen,
                    ConnectedOwners = k.ConnectedOwners.Select(c => new ConnectedOwner { Email = c.ConnectedOwnerItem.Email, FullName = c.ConnectedOwnerItem.Name }).ToArray()
                });
            }

            return rList;
        }

        /// <summary>
        /// Builds one invoice per reservation. Many header fields are read with .Value, so every
        /// reservation passed in needs an invoice date, invoice number, totals, due date and
        /// booking date; a missing one throws InvalidOperationException.
        /// </summary>
        public static List<Invoice> ToDto(this List<Data.Models.Reservering> reserveringen)
        {
            var rList = new List<Dto.Invoice>();
            var regels = new List<InvoiceLine>();

            foreach (var reservering in reserveringen)
            {
                // A new line list for each reservation keeps one invoice's lines out of the next
                // invoice.
                regels = new List<InvoiceLine>();
                // The ledger account and specification code come from the line's accommodation
                // when it has one, otherwise from its extra cost, otherwise null. VAT is the price
                // including VAT minus the price excluding VAT, so 121.00 and 100.00 give 21.00.
                // BtwPercentage is dereferenced directly, so each line needs its VAT rate loaded.
                foreach (var r in reservering.ReserveringRegel)
                {
                    regels.Add(new Dto.InvoiceLine
                    {
                        Description = r.Omschrijving,
                        LedgerId = r.Accommodatie1 != null ? r.Accommodatie1?.Grootboekrekening : r.ExtraKosten1?.Grootboekrekening,
                        SpecificationCode = r.Accommodatie1 != null ? r.Accommodatie1?.SpecificatieCode : r.ExtraKosten1?.SpecificatieCode,
                        PriceExVat = r.PrijsExclusief,
                        Vat = r.PrijsInclusief - r.PrijsExclusief,
                        VatPercentage = r.Btw,
                        VatLegderId = r.BtwPercentage.Grootboekrekening
                    });
                }

                // The description joins the invoice number and the status text with " - ".
                // CustomerId prefers the invoice customer and falls back to the booking customer
                // when FactuurKlantID is null.
                rList.Add(new Dto.Invoice()
                {
                    Id = reservering.ID,
                    Description = $"{reservering.Factuurnummer} - {reservering.StatusText}",
                    InvoiceDate = reservering.Factuurdatum.Value,
                    InvoiceNumber = reservering.Factuurnummer.Value,
                    Total = reservering.TotaalInclusiefBtw.Value,
                    TotalPaided = reservering.Betaald.Value,
                    TotalNotPaided = reservering.Openstaand,
                    ResGuid = reservering.OnlineCheckinId,
                    TotalExVat = reservering.TotaalExclusiefBtw.Value,
                    TotalVatLow = reservering.TotaalBtwLaag.Value,
                    TotalExVatHigh = reservering.TotaalBtwHoog.Value,
                    TotalExVatCustom = reservering.TotaalbtwOverig.Value,
                    ExpireDate = reservering.Vervaldatum.Value,
                    BookDate = reservering.Datum.Value,
                    Lines = regels,
                    CustomerId = reservering.FactuurKlantID ?? reservering.KlantID,
                    TourOperatorId = reservering.TouroperatorID
                });
            }

            return rList;
        }

        /// <summary>
        /// Groups features by their Groep name into FeatureGroup DTOs. It mutates the list it is
        /// given: null group names become empty strings and the list is re-sorted in place.
        /// </summary>
        public static List<FeatureGroup> ToDto(this List<Data.Models.Kenmerk> kenmerken)
        {
            // Null names are replaced before sorting because CompareTo on a null receiver would
            // throw. Ungrouped features then end up together in one group whose name is empty.
            kenmerken.ForEach(k =>
            {
                if (k.Groep == null)
                {
                    k.Groep = string.Empty;
                }
            });

            // Sorting by group name puts features of the same group next to each other, which the
            // single pass below needs. List.Sort is unstable, so features inside a group can come
            // out in any order.
            kenmerken.Sort((k1, k2) => k1.Groep.CompareTo(k2.Groep));

            var rList = new List<Dto.FeatureGroup>();
            // Starts as null, and after normalisation no Groep is null, so the first feature
            // always opens a group. Example: groups "B", null and "A" become "", "A" and "B",
            // which gives three groups in that order.
            string currentGroupName = null;

            foreach (var kenmerk in kenmerken)
            {
                Dto.Feature f;

                // A group is opened only when the name changes from the previous feature, which
                // after sorting means once per distinct name.
                if (kenmerk.Groep != currentGroupName)
                {
                    var g = new Dto.FeatureGroup
                    {
                        Name = kenmerk.Groep,
                        Features = new List<Dto.Feature>()
                    };

                    rList.Add(g);
                    // Group texts come from the descriptions of the first feature seen for that
                    // group, using each description's Groep field as the group name for its
                    // language.
                    g.Texts = new List<FeatureGroupText>();
                    foreach (var omschrijving in kenmerk.KenmerkOmschrijving)
                    {
                        g.Texts.Add(new Dto.FeatureGroupText
                        {
                            Id = omschrijving.ID,
                            LanguageId = omschrijving.Land,
                            Name = omschrijving.Groep
                        });
                    }
                }

                // Remembered so that later features with the same name join the group just
                // created.
                currentGroupName = kenmerk.Groep;

                // A null Priority becomes 0. IsBoolean is true only when Soort equals the Boolean
                // kind, and a null PossibleValues stays null instead of becoming an empty list.
                f = new Dto.Feature
                {
                    Id = kenmerk.ID,
                    ParkID = kenmerk.ParkID,
                    Name = kenmerk.Naam,
                    Sequence = kenmerk.Sortering,
                    Priority = kenmerk.Priority ?? 0,
                    UseForFilter = kenmerk.UseForFilter,
                    IsBoolean = kenmerk.Soort == (int)Data.Models.KenmerkSoort.Boolean,
                    PossibleValues = kenmerk.PossibleValues?.ToList(),
                    Texts = new List<FeatureText>()
                };

                // One text per description. Id holds the feature id, not the description id, and
                // IsTag is copied from the feature into every language entry.
                foreach (var omschrijving in kenmerk.KenmerkOmschrijving)
                {
                    f.Texts.Add(new Dto.FeatureText
                    {
                        IsTag = kenmerk.IsTag,
                        Id = kenmerk.ID,
                        Name = omschrijving.Omschrijving,
                        LanguageId = omschrijving.Land
                    });
                }

                // Each feature goes into the most recently opened group, which is the one matching
                // its name because of the sort.
                if (rList.Count > 0)
                {
                    rList.Last().Features.Add(f);
                }
            }

            return rList;
        }

        /// <summary>
        /// Maps extra costs for one language, skipping those that cannot be booked online unless
        /// alsoOffline is true.
        /// </summary>
        public static List<ExtraCost> ToDto(this List<Data.Models.ExtraKosten> kosten, int languageId, string accountName, bool alsoOffline)
        {
            List<Dto.ExtraCost> dtoKosten = new List<Dto.ExtraCost>();
            // Read once so that every item is priced for the same moment; it is passed as both the
            // start and end of the pricing window.
            var date = DateTime.Now;
            foreach (Data.Models.ExtraKosten k in kosten)
            {
                // With alsoOffline false, only items flagged OnlineTeBoeken are kept; with true,
                // every item is kept.
                if (k.OnlineTeBoeken || alsoOffline)
                {
                    dtoKosten.Add(ToDto(k, languageId, accountName, date, date));
                }
            }
            return dtoKosten;
        }

        /// <summary>
        /// Combines the base settings and the online settings into one Settings DTO. A null
        /// onlineInstellingen throws NullReferenceException when the first online field is read.
        /// </summary>
        public static Settings ToDto(this Data.Models.InstellingBase instellingen, Data.Models.InstellingenOnline onlineInstellingen)
        {
            // The API key counts as configured only when it holds something other than whitespace.
            var catRelationEnabled = !string.IsNullOrWhiteSpace(instellingen.CatRelationApiKey);
            // Needs both the username and the password to be non-blank. If either this or the API
            // key above is set, ShouldAskForLicensePlate becomes true.
            var stOrDEnabled = !string.IsNullOrWhiteSpace(instellingen.StEnDUsername) && !string.IsNullOrWhiteSpace(instellingen.StEnDPassword);

            // Numeric settings are cast straight to the payment-method and amount enums.
            // BetalenViaMijnOmgeving is true only when its flag is on, the provider number is 1, 3
            // or 4, and either the payment login or the Ccv API key is non-empty.
            return new Dto.Settings
            {
                Name = instellingen.Naam,
                Adress = instellingen.Adres,
                PostalPlusCity = instellingen.PostcodePlaats,
                FreeInput1 = instellingen.Vrijveld1,
                FreeInput2 = instellingen.Vrijveld2,
                FreeInput3 = instellingen.Vrijveld3,
                FreeInput4 = instellingen.Vrijveld4,
                FreeInput5 = instellingen.Vrijveld5,
                Iban = instellingen.Iban,
                Bic = instellingen.Bic,
                OnlinePaymentActive = instellingen.OnlinebetalenActief,
                OnlinePaymentLogin = instellingen.OnlinebetalenLogin,
                OnlinePaymentPassword = instellingen.OnlinebetalenWachtwoord,
                OnlinePaymentMethods = (Business.Interfaces.OnlinePaymentMethods)instellingen.OnlineBetaalmogelijkheden,
                OnlinePaymentAmount = (Business.Interfaces.AmountToPay)instellingen.OnlineBetalenBedrag,
                GeneratePaymentWhenPayedOnline = instellingen.OnlineBetalenDirectInBoekhouding,
                MaxBookingDate = instellingen.OnlineBoekenTotEnMet,
                BookPerGroup = instellingen.BoekenPerGroep,
                MaxAgeBaby = instellingen.Baby,
                MaxAgeChild = instellingen.Kind,
                MaxAgeYouth = instellingen.Jongeren,
                MinAgeSenior = instellingen.Senior,
                NumberOfAccommodations = instellingen.NumberOfAccommodations,
                MinimumNumberOfGuests = instellingen.MinimumNumberOfGuests,
                MaximumNumberOfGuests = instellingen.MaximumNumberOfGuests,
                HeightSmall = onlineInstellingen.HoogteSmall,
                HeightMedium = onlineInstellingen.HoogteSmall,
                HeightLarge = onlineInstellingen.HoogteSmall,
                WidthSmall = onlineInstellingen.BreedteSmall,
                WidthMedium = onlineInstellingen.BreedteMedium,
                WidthLarge = onlineInstellingen.BreedteLarge,
                OnlinebetalenFailedUrl = instellingen.OnlinebetalenFailedUrl,
                OnlinebetalenSuccessUrl = instellingen.OnlinebetalenSuccessUrl,
                BetalenViaMijnOmgeving = instellingen.BetalenViaMijnOmgeving && (instellingen.OnlineBetalenProvider == 1 || instellingen.OnlineBetalenProvider == 3 || instellingen.OnlineBetalenProvider == 4) && (instellingen.OnlinebetalenLogin.IsNullOrEmpty() == false || instellingen.CcvApiKey.IsNullOrEmpty() == false),
                CanEditTravelerStay = onlineInstellingen.ReizigersVertrekAanpassen,
                ShowInvoiceNumber = onlineInstellingen.ShowInvoiceNumber,
                CanSetExpectedArrival = onlineInstellingen.CanSetExpectedArrival,
                CanSetExpectedDeparture = onlineInstellingen.CanSetExpectedDeparture,
                CanUploadAttachment = onlineInstellingen.CanUploadAttachment,
                CurrencyMyReservation = onlineInstellingen.CurrencyMyReservation,
                MaxCheckinTime = onlineInstellingen.MaxCheckinTime,
                DefaultRateplan = onlineInstellingen.DefaultRateplan,
                RateplanRequired = instellingen.RateplanRequired,
                ShouldAskForLicensePlate = catRelationEnabled || stOrDEnabled,
                MaxBookNights = onlineInstellingen.MaxBookNights,
                CanCreateBookingOwners = instellingen.CanCreateBookingOwners,
                CanCreateBookingBookingForOther = instellingen.CanCreateBookingBookingForOther,
                CanShowOwnerRevenue = onlineInstellingen.OmzetEigenarenTonen,
                HideBankDetailsInPortal = onlineInstellingen.HideBankDetailsInPortal,
                RevenueWholePark = onlineInstellingen.OmzetOverHelePark,
                OwnerCanApproveOptions = instellingen.OwnerCanApproveOptions,
                CanCreateBlockOwners = instellingen.OwnerCanCreateBlocks,
                InvoicePrefix = instellingen.InvoicePrefix,
                OwnerCanCreateContentUpdates = instellingen.OwnerCanCreateContentUpdates
            };
        }

        /// <summary>
        /// Maps an arrangement together with its localized texts, linked accommodations and images;
        /// the account name is used only to build the image locations.
        /// </summary>
        public static Dto.ArrangementDetails ToDto(this Data.Models.Arrangement arr, string accountName)
        {
            var a = new Dto.ArrangementDetails
            {
                Id = arr.ID,
                Name = arr.Naam,
                ArrivalFrom = arr.AankomstVanaf,
                ArrivalUntil = arr.AankomstTotEnMet,
                ValidFrom = arr.BoekVanaf,
                ValidUntil = arr.BoekTotEnMet,
                RentDiscount = arr.KortingHuur,
                MinNumberOfNights = arr.MinAantalNachten,
                ShowOnArrangementPage = arr.ShowOnArrangementPage,
                MaxNumberOfNights = arr.MaxAantalNachten,
                AccommodationIncluded = arr.IsAccommodationIncluded,
                RequiredRateplan = arr.VerplichtRateplan,
                ParkID = arr.ParkID,
                NeedsConfirmationFromGuest = arr.NeedsConfirmationFromGuest,
                ShowOnBookingPage = arr.ShowOnBookingPage
            };

            // Each localized row gives the short name (Omschrijving) and the longer online
            // description; the DTO collections are filled with Add without being assigned here.
            foreach (var text in arr.ArrangementLand)
            {
                a.Texts.Add(new Dto.ArrangementText
                {
                    LanguageId = text.Taal,
                    ArrangementId = text.Arrangement,
                    Name = text.Omschrijving,
                    Description = text.OnlineOmschrijving
                });
            }

            // One entry per linked accommodation, holding the arrangement id and the accommodation
            // id.
            foreach (var obj in arr.ArrangementAccommodaties)
            {
                a.Objects.Add(new Dto.ArrangementObjects
                {
                    ArrangementId = obj.Arrangement,
                    ObjectId = obj.Accommodatie
                });
            }

            // Image locations follow the pattern {accountName}/arr{image id}_{size} with a .jpg or
            // .webp extension. For account "demo" and image 12, the 800-wide JPEG is
            // demo/arr12_800.jpg.
            foreach (var image in arr.ArrangementAfbeelding)
            {
                a.Images.Add(new Dto.ArrangementImages
                {
                    ArrangementId = image.Arrangement,
                    Name = image.Naam,
                    Description = image.Beschrijving,

                    Image1400 = $"https://cdn.images.example/{accountName}/arr{image.ID}_1400.jpg",
                    Image800 = $"https://cdn.images.example/{accountName}/arr{image.ID}_800.jpg",
                    Image400 = $"https://cdn.images.example/{accountName}/arr{image.ID}_400.jpg",
                    Image200 = $"https://cdn.images.example/{accountName}/arr{image.ID}_200.jpg",
                    ImageSmall = $"https://cdn.images.example/{accountName}/arr{image.ID}_small.jpg",
                    ImageMedium = $"https://cdn.images.example/{accountName}/arr{image.ID}_medium.jpg",
                    ImageLarge = $"https://cdn.images.example/{accountName}/arr{image.ID}_large.jpg",
                    ImageWebp2000 = $"https://cdn.images.example/{accountName}/arr{image.ID}_2000.webp",
                    ImageWebp1400 = $"https://cdn.images.example/{accountName}/arr{image.ID}_1400.webp",
                    ImageWebp800 = $"https://cdn.images.example/{accountName}/arr{image.ID}_800.webp",
                    ImageWebp400 = $"https://cdn.images.example/{accountName}/arr{image.ID}_400.webp",
                    ImageWebp200 = $"https://cdn.images.example/{accountName}/arr{image.ID}_200.webp",
                });
            }

            return a;
        }

        /// <summary>
        /// Builds the full accommodation DTO with texts, images, features, rooms and sleep places.
        /// </summary>
        public static Dto.ObjectDetails ToDto(this Data.Models.Accommodatie acc, string accountName)
        {
            // A null accommodation gives an empty DTO, not null, so callers can always read its
            // properties.
            if (acc == null)
            {
                return new Dto.ObjectDetails();
            }

            // Nullable country id, minimum guest count and bed count become 0 when unset. A null
            // OmzetEigenaarTonen becomes true.
            var a = new Dto.ObjectDetails
            {
                Id = acc.ID,
                ExternalId = acc.ExternID,
                Location = acc.Locatie,
                ArrivalTime = acc.Aankomsttijd,
                BabyCountWithoutBed = acc.BabyCountWithoutBed,
                DepartureTime = acc.Vertrektijd,
                Name = acc.Naam,
                GroupId = acc.ReserveringGroepID,
                Address = acc.Adres,
                CountryId = acc.LandID ?? default(int),
                MinGuestCount = acc.MinAantalPersonen ?? default(int),
                City = acc.Plaats,
                PostalCode = acc.Postcode,
                GeoCode = acc.GeoCode,
                PricePerPerson = acc.PrijsPerPersoon,
                NumberOfBeds = acc.Slaapplaatsen ?? default(int),
                PetsAllowed = acc.HuisdierenToegestaan,
                NumberOfPetsAllowed = acc.AantalHuisdieren,
                OnlineUrl = acc.UrlWebsite,
                RevenueFromPool = acc.AfrekenenUitPoule,
                ReviewId = acc.ReviewId,
                AverageRating = acc.ReviewRating,
                NumberOfReviews = acc.NumberOfReviews,
                RecommendedSortOrder = acc.RecommendedSortOrder,
                ParkApiKey = acc.ParkApiKey,
                ParkID = acc.ParkID,
                OmzetEigenaarTonen = acc.OmzetEigenaarTonen.GetValueOrDefault(true),
                AfrekenenUitPoule = acc.AfrekenenUitPoule
            };

            // Copies every localized text field, including the SEO and social media fields that
            // ToLightDto leaves out.
            foreach (var text in acc.AccommodatieLand)
            {
                a.Texts.Add(new Dto.ObjectText
                {
                    LanguageId = text.Land,
                    ObjectId = text.Accommodatie,
                    Name = text.Omschrijving,
                    Description = text.OnlineOmschrijving,
                    ShortDescription = text.KorteOmschrijving,
                    ExtraDescription1 = text.Omschrijving1,
                    ExtraDescription2 = text.Omschrijving2,
                    ExtraDescription3 = text.Omschrijving3,
                    Title1 = text.Titel1,
                    Title2 = text.Titel2,
                    Title3 = text.Titel3,
                    USPs = text.USP,
                    PriceInfo = text.PrijsOmschrijving,
                    SeoTitle = text.SeoTitle,
                    MetaDescription = text.MetaDescription,
                    MetaKeywords = text.MetaKeywords,
                    SocialMediaDescription = text.SocialMediaDescription,
                    SocialMediaTitle = text.SocialMediaTitle
                });
            }

            // Image locations use the pattern {account}/{image id}_{size}, with no prefix, unlike
            // arrangement and cost images.
            foreach (var image in acc.AccommodatieAfbeelding)
            {
                // An image that has its own account name is served under that account; otherwise
                // the caller's accountName is used.
                var actAccountName = image.AccountName;

                if (actAccountName.IsNullOrEmpty())
                {
                    actAccountName = accountName;
                }

                a.Images.Add(new Dto.ObjectImages
                {
                    Id = image.ID,
                    ObjectId = image.Accommodatie,
                    Name = image.Naam,
                    Description = image.Beschrijving,

                    Image1400 = $"https://cdn.images.example/{actAccountName}/{image.ID}_1400.jpg",
                    Image800 = $"https://cdn.images.example/{actAccountName}/{image.ID}_800.jpg",
                    Image400 = $"https://cdn.images.example/{actAccountName}/{image.ID}_400.jpg",
                    Image200 = $"https://cdn.images.example/{actAccountName}/{image.ID}_200.jpg",
                    ImageSmall = $"https://cdn.images.example/{actAccountName}/{image.ID}_small.jpg",
                    ImageMedium = $"https://cdn.images.example/{actAccountName}/{image.ID}_medium.jpg",
                    ImageLarge = $"https://cdn.images.example/{actAccountName}/{image.ID}_large.jpg",
                    ImageWebp2000 = $"https://cdn.images.example/{actAccountName}/{image.ID}_2000.webp",
                    ImageWebp1400 = $"https://cdn.images.example/{actAccountName}/{image.ID}_1400.webp",
                    ImageWebp800 = $"https://cdn.images.example/{actAccountName}/{image.ID}_800.webp",
                    ImageWebp400 = $"https://cdn.images.example/{actAccountName}/{image.ID}_400.webp",
                    ImageWebp200 = $"https://cdn.images.example/{actAccountName}/{image.ID}_200.webp"
                });
            }

            // Features are copied as object id, feature id and value, one entry per linked
            // feature.
            foreach (var feature in acc.AccommodatieKenmerk)
            {
                a.Features.Add(new Dto.ObjectFeatures
                {
                    ObjectId = feature.AccommodatieID,
                    FeatureId = feature.KenmerkID,
                    Value = feature.Waarde
                });
            }
            // Builds one room DTO per room, with its room features and the sleep places whose
            // AccommodationRoomID matches the room id.
            foreach (var r in acc.AccommodationRoom)
            {
                var room = new Dto.ObjectRoom { ObjectId = acc.ID, RoomType = r.AccommodationRoomType };

                // Goes through all sleep places for every room, so a sleep place with no matching
                // room appears only in the flat list below.
                foreach (var s in acc.SleepPlaces)
                {
                    if (s.AccommodationRoomID == r.ID)
                    {
                        room.SleepPlaces.Add(new Dto.SleepPlace()
                        {
                            Number = s.BedNumber,
                            SuitedForAdults = s.SuitedForAdult,
                            SuitedForBaby = s.SuitedForBaby,
                            SuitedForChild = s.SuitedForChild,
                            SuitedForYouth = s.SuitedForYouth,
                            SuitedForSenior = s.SuitedForSenior
                        });
                    }
                }

                foreach (var feature in r.AccommodationRoomFeature)
                {
                    room.AccommodationRoomFeature.Add(new Dto.RoomFeature
                    {
                        ObjectId = acc.ID,
                        FeatureId = feature.KenmerkID,
                        Value = feature.Waarde
                    });
                }

                a.Rooms.Add(room);
            }

            // When real sleep places exist, the flat list mirrors them in order, whatever room
            // they belong to.
            if (acc.SleepPlaces != null && acc.SleepPlaces.Count > 0)
            {
                foreach (var sp in acc.SleepPlaces)
                {
                    a.SleepPlaces.Add(new Dto.SleepPlace()
                    {
                        Number = sp.BedNumber,
                        SuitedForAdults = sp.SuitedForAdult,
                        SuitedForBaby = sp.SuitedForBaby,
                        SuitedForChild = sp.SuitedForChild,
                        SuitedForYouth = sp.SuitedForYouth,
                        SuitedForSenior = sp.SuitedForSenior
                    });
                }
            }
            else
            {
                // With no real sleep places, placeholders suitable for every age group are added
                // until the count reaches Slaapplaatsen. Number is the count before each add, so 3
                // beds give numbers 0, 1 and 2. If Slaapplaatsen is null, the lifted comparison is
                // false and nothing is added.
                while (a.SleepPlaces.Count < acc.Slaapplaatsen)
                {
                    a.SleepPlaces.Add(new Dto.SleepPlace()
                    {
                        Number = a.SleepPlaces.Count,
                        SuitedForAdults = true,
                        SuitedForBaby = true,
                        SuitedForChild = true,
                        SuitedForYouth = true,
                        SuitedForSenior = true
                    });
                }
            }

            return a;
        }

        /// <summary>
        /// Compact form of ToDto for accommodations. It has the same structure but leaves out
        /// address, times, URLs, SEO and social media texts, sets id back-references and bed
        /// numbers to null, and turns empty strings into null.
        /// </summary>
        public static Dto.ObjectDetails ToLightDto(this Data.Models.Accommodatie acc, string accountName)
        {
            if (acc == null)
            {
                return new Dto.ObjectDetails();
            }

            // CountryId is set to null on purpose, and Location and GeoCode become null when
            // empty.
            var a = new Dto.ObjectDetails
            {
                Id = acc.ID,
                ExternalId = acc.ExternID,
                Location = acc.Locatie.NullWhenEmpty(),
                BabyCountWithoutBed = acc.BabyCountWithoutBed,
                Name = acc.Naam,
                GroupId = acc.ReserveringGroepID,
                MinGuestCount = acc.MinAantalPersonen ?? default(int),
                GeoCode = acc.GeoCode.NullWhenEmpty(),
                NumberOfBeds = acc.Slaapplaatsen ?? default(int),
                PetsAllowed = acc.HuisdierenToegestaan,
                NumberOfPetsAllowed = acc.AantalHuisdieren,
                RevenueFromPool = acc.AfrekenenUitPoule,
                ReviewId = acc.ReviewId,
                AverageRating = acc.ReviewRating,
                NumberOfReviews = acc.NumberOfReviews,
                RecommendedSortOrder = acc.RecommendedSortOrder,
                ParkApiKey = acc.ParkApiKey,
                ParkID = acc.ParkID,
                OmzetEigenaarTonen = acc.OmzetEigenaarTonen.GetValueOrDefault(true),
                CountryId = default(int?)
            };

            foreach (var text in acc.AccommodatieLand)
            {
                a.Texts.Add(new Dto.ObjectText
                {
                    LanguageId = text.Land,
                    ObjectId = default(int?),
                    Name = text.Omschrijving,
                    Description = text.OnlineOmschrijving.NullWhenEmpty(),
                    ShortDescription = text.KorteOmschrijving.NullWhenEmpty(),
                    ExtraDescription1 = text.Omschrijving1.NullWhenEmpty(),
                    ExtraDescription2 = text.Omschrijving2.NullWhenEmpty(),
                    ExtraDescription3 = text.Omschrijving3.NullWhenEmpty(),
                    Title1 = text.Titel1.NullWhenEmpty(),
                    Title2 = text.Titel2.NullWhenEmpty(),
                    Title3 = text.Titel3.NullWhenEmpty(),
                    USPs = text.USP.NullWhenEmpty(),
                    PriceInfo = text.PrijsOmschrijving.NullWhenEmpty(),
                });
            }

            foreach (var image in acc.AccommodatieAfbeelding)
            {
                var actAccountName = image.AccountName;

                if (actAccountName.IsNullOrEmpty())
                {
                    actAccountName = accountName;
                }

                // Only a location prefix is sent, such as demo/42_ for account "demo" and image
                // 42, for the receiver to finish with a size and an extension; the image id and
                // per-size URLs are not filled here.
                a.Images.Add(new Dto.ObjectImages
                {
                    ObjectId = default(int?),
                    Name = image.Naam.NullWhenEmpty(),
                    Description = image.Beschrijving.NullWhenEmpty(),
                    UrlPart = $"{actAccountName}/{image.ID}_"
                });
            }

            // Features use the short F and V properties, and ObjectId and FeatureId are set to
            // null.
            foreach (var feature in acc.AccommodatieKenmerk)
            {
                a.Features.Add(new Dto.ObjectFeatures
                {
                    ObjectId = default(int?),
                    FeatureId = default(int?),
                    F = feature.KenmerkID,
                    V = feature.Waarde
                });
            }
            // Rooms are built the same way as in ToDto, but ObjectId is null and each sleep place
            // has no number.
            foreach (var r in acc.AccommodationRoom)
            {
                var room = new Dto.ObjectRoom { ObjectId = default(int?), RoomType = r.AccommodationRoomType };

                foreach (var s in acc.SleepPlaces)
                {
                    if (s.AccommodationRoomID == r.ID)
                    {
                        room.SleepPlaces.Add(new Dto.SleepPlace()
                        {
                            Number = default(int?),
                            SuitedForAdults = s.SuitedForAdult,
                            SuitedForBaby = s.SuitedForBaby,
                            SuitedForChild = s.SuitedForChild,
                            SuitedForYouth = s.SuitedForYouth,
                            SuitedForSenior = s.SuitedForSenior
                        });
                    }
                }

                foreach (var feature in r.AccommodationRoomFeature)
                {
                    room.AccommodationRoomFeature.Add(new Dto.RoomFeature
                    {
                        ObjectId = default(int?),
                        FeatureId = feature.KenmerkID,
                        Value = feature.Waarde
                    });
                }

                a.Rooms.Add(room);
            }

            // Uses the same rule as ToDto: real sleep places when any exist, otherwise unnumbered
            // all-ages placeholders up to Slaapplaatsen.
            if (acc.SleepPlaces != null && acc.SleepPlaces.Count > 0)
            {
                foreach (var sp in acc.SleepPlaces)
                {
                    a.SleepPlaces.Add(new Dto.SleepPlace()
                    {
                        Number = default(int?),
                        SuitedForAdults = sp.SuitedForAdult,
                        SuitedForBaby = sp.SuitedForBaby,
                        SuitedForChild = sp.SuitedForChild,
                        SuitedForYouth = sp.SuitedForYouth,
                        SuitedForSenior = sp.SuitedForSenior
                    });
                }
            }
            else
            {
                while (a.SleepPlaces.Count < acc.Slaapplaatsen)
                {
                    a.SleepPlaces.Add(new Dto.SleepPlace()
                    {
                        Number = default(int?),
                        SuitedForAdults = true,
                        SuitedForBaby = true,
                        SuitedForChild = true,
                        SuitedForYouth = true,
                        SuitedForSenior = true
                    });
                }
            }

            return a;
        }

        /// <summary>
        /// Extension used by ToLightDto; both null and "" give null, and any other string is
        /// returned unchanged.
        /// </summary>
        static string NullWhenEmpty(this string input)
        {
            return input.IsNullOrEmpty() ? null : input;
        }

        /// <summary>
        /// Maps a reservation group. ObjectId comes from the first accommodation, so a group with
        /// no accommodations throws InvalidOperationException from First().
        /// </summary>
        public static Dto.Group ToDto(this Data.Models.ReserveringGroep groep)
        {
            var g = new Dto.Group
            {
                Id = groep.ID,
                ObjectId = groep.Accommodatie.First().ID,
                Name = groep.Naam,
                ParkApiKey = groep.ApiKey,
                ParkID = groep.ParkID
            };

            // One localized name per description, each tagged with the group's id.
            foreach (var t in groep.Omschrijvingen)
            {
                g.Texts.Add(new Dto.GroupText
                {
                    GroupId = groep.ID,
                    LanguageId = t.TaalID,
                    Name = t.Naam
                });
            }

            return g;
        }

        /// <summary>
        /// Maps a reservation to the DTO with guest counts, travelers, visible lines and a rounded
        /// total; null input gives null.
        /// </summary>
        public static Dto.Reservation ToDto(this Data.Models.Reservering reservering)
        {
            if (reservering == null)
            {
                return null;
            }

            // Prepayment: when the payment date is on or before the prepayment date, with a null
            // date read as DateTime.MinValue, it is the total including VAT minus the
            // pay-on-arrival part; otherwise it is the stored prepayment amount. Example: no
            // payment date, total 500.005, nothing due on arrival, gives 500.01 with
            // away-from-zero rounding. Travelers is a deferred Select, so it is projected when
            // enumerated.
            var r = new Dto.Reservation
            {
                ReservationNumber = reservering.Reserveringnummer ?? 0,
                Adults = reservering.Volwassen,
                Seniors = reservering.Senior ?? 0,
                Arrival = reservering.Aankomstdatum,
                Babies = reservering.Baby ?? 0,
                Youths = reservering.Jongeren ?? 0,
                PrePaymentAmount = reservering.Betaaldatum.GetValueOrDefault().Date <= reservering.Aanbetalingsdatum.GetValueOrDefault().Date
                ? decimal.Round(reservering.TotaalInclusiefBtw.GetValueOrDefault() - reservering.PayOnArrival.GetValueOrDefault(), 2, MidpointRounding.AwayFromZero)
                : decimal.Round(reservering.Aanbetalingbedrag.GetValueOrDefault(), 2, MidpointRounding.AwayFromZero),
                Childs = reservering.Kind ?? 0,
                Departure = reservering.Vertrekdatum,
                Pets = reservering.Huisdier ?? 0,
                ArrangementId = reservering.ArrangementID,
                Travelers = reservering.ReserveringReiziger.Select(x => new Dto.Traveler()
                {
                    Id = x.ID,
                    FullName = x.Naam,
                    BirthDate = x.Geboortedatum.GetValueOrDefault(),
                    Email = x.Email,
                    Phone = x.Telefoon,
                    Address = x.Adres,
                    PostalCode = x.Postcode,
                    City = x.Plaats,
                    LicencePlate = x.Kenteken,
                    CountryId = x.Land ?? 0,
                    AccommodationId = x.Accommodatie
                })
            };

            // Running sum of the included lines' prices including VAT, taken from the printed
            // top-level lines and then from the informational lines.
            decimal totalPrice = default(decimal);
            // Only lines that are visible on print and have no parent are listed; their sub-lines
            // add to them through actions and the rate plan and are not listed on their own.
            foreach (var regel in reservering.ReserveringRegel)
            {
                // Hidden lines and sub-lines add nothing to the total either.
                if (!regel.HideOnPrint && regel.Parent == null)
                {
                    // Joins the actions of every sub-line with the line's own actions, so a
                    // discount recorded on a sub-line is reported on its parent.
                    var actions = regel.SubRegels.SelectMany(s => s.Acties).ToList();
                    actions.AddRange(regel.Acties);

                    // Only actions with a positive amount are listed, with their ids
                    // de-duplicated. The rate plan is the line's own or the first one found on a
                    // sub-line. TypeId takes the arrangement id, then the accommodation id, then
                    // the extra-cost id, then 0.
                    r.ReservationLines.Add(new Dto.ReservationLine
                    {
                        Amount = regel.Aantal ?? 0,
                        Description = regel.Omschrijving,
                        From = regel.KostenVanaf,
                        Until = regel.KostenTotEnMet,
                        ReservationLineType = ConvertRegelSoortToType(regel.RegelSoort),
                        Total = regel.PrijsInclusief,
                        TotalExVat = regel.PrijsExclusief,
                        TotalVat = regel.PrijsInclusief - regel.PrijsExclusief,
                        UnitPrice = regel.EenheidPrijs,
                        Nights = regel.AantalNachten,
                        Action = regel.ToegepasteActie,
                        Actions = actions.Where(a => a.Bedrag > 0).Select(a => a.ActieID).Distinct().ToList(),
                        ActionAmounts = actions.Where(a => a.Bedrag > 0).Select(a => new Dto.ActionAmount {  Id = a.ActieID, Amount = a.Bedrag.Value }).Distinct().ToList(),
                        Rateplan = regel.ToegepasteRateplan.HasValue ? regel.ToegepasteRateplan : regel.SubRegels.Where(s => s.ToegepasteRateplan.HasValue).Select(s => s.ToegepasteRateplan).FirstOrDefault(),
                        TypeId = regel.ArrangementID ?? (regel.Accommodatie ?? regel.Extrakosten ?? 0)
                    });

                    // Adds the unrounded price including VAT; rounding is applied once to the sum
                    // at the end.
                    totalPrice += regel.PrijsInclusief;
                }
            }

            // Informational lines are filtered only on HideOnPrint, carry no actions or rate plan,
            // and take their TypeId from the extra cost alone.
            foreach (var regel in reservering.InformationalReservationLines)
            {
                if (!regel.HideOnPrint)
                {
                    r.InformationalReservationLines.Add(new Dto.ReservationLine
                    {
                        Amount = regel.Aantal ?? 0,
                        Description = regel.Omschrijving,
                        From = regel.KostenVanaf,
                        Until = regel.KostenTotEnMet,
                        ReservationLineType = ConvertRegelSoortToType(regel.RegelSoort),
                        Total = regel.PrijsInclusief,
                        TotalExVat = regel.PrijsExclusief,
                        TotalVat = regel.PrijsInclusief - regel.PrijsExclusief,
                        UnitPrice = regel.EenheidPrijs,
                        Nights = regel.AantalNachten,
                        TypeId = regel.Extrakosten ?? 0
                    });

                    totalPrice += regel.PrijsInclusief;
                }
            }

            // Rounded once after summing, so 100.004 plus 50.003 gives 150.007, which becomes
            // 150.01.
            r.Total = decimal.Round(totalPrice, 2, MidpointRounding.AwayFromZero);

            return r;
        }

        /// <summary>
        /// Maps one extra cost for language taal. The price is chosen from the dated price periods
        /// against the window fromDate to untilDate, and the base price including VAT is the
        /// fallback.
        /// </summary>
        public static Dto.ExtraCost ToDto(this Data.Models.ExtraKosten extrakosten, int taal, string accountName, DateTime fromDate, DateTime untilDate)
        {
            Dto.ExtraCost e = new Dto.ExtraCost();

            e.Code = extrakosten.Code;
            // A first name for the language; it is replaced below when an ExtraKostenLand row
            // matches taal.
            e.Name = extrakosten.GetOmschrijving(taal);
            e.IsObligated = extrakosten.AltijdToevoegen;
            e.NumberOfFreeItems = extrakosten.NumberOfFreeItems;
            e.AmountCorrection = extrakosten.AantalCorrectie;
            // A maximum of 0 or null means no limit, so both give null.
            e.MaxAantal = extrakosten.MaxAantal != 0 ? extrakosten.MaxAantal : default(int?);

            // The same maximum as a decimal, or null when there is no limit, used in the stock
            // comparison that follows.
            decimal? max = extrakosten.MaxAantal.GetValueOrDefault() != 0 ? Convert.ToDecimal(extrakosten.MaxAantal) : default(decimal?);

            // With stock tracked (Voorraad set), the remaining stock is the cap when there is no
            // maximum or when it is below the maximum; otherwise the maximum is the cap. Example:
            // maximum 5 with 3 left gives 3, with 8 left gives 5, and no maximum with 8 left gives
            // 8.
            if (extrakosten.Voorraad is var voorraad && voorraad != null && (max == null || extrakosten.RestStock < max))
            {
                e.MaxAmount = extrakosten.RestStock;
            }
            else
            {
                e.MaxAmount = max;
            }
            e.XNights = extrakosten.Xdagen;
            e.CanSpecifyDate = extrakosten.CanSpecifyDate.GetValueOrDefault(false);
            e.UnitName = extrakosten.Eenheid;
            e.IsPartOfRent = extrakosten.IngebrepenBijHuur != Data.Models.InbegrepenBijHuur.NietInbegrepen;

            // Every localized row is added to Texts, and the row for the requested language also
            // sets Name and Description. With several matching rows, the last one wins.
            foreach (var kl in extrakosten.ExtraKostenLand)
            {
                // Description is set only here, so it stays unset when no row matches the
                // language.
                if (kl.Land == taal)
                {
                    e.Name = kl.Omschrijving;
                    e.Description = kl.Beschrijving;
                }
                e.Texts.Add(new Dto.CostText
                {
                    Id = kl.ID,
                    LanguageId = kl.Land,
                    Name = kl.Omschrijving,
                    Description = kl.Beschrijving
                });
            }

            // Each accommodation link becomes an availability entry; the condition field and
            // condition type are converted by their numeric value and stay null when unset.
            foreach (var ak in extrakosten.AccommodatieKosten)
            {
                e.AvailableForObjects.Add(new Dto.CostForObject
                {
                    HasCondition = ak.Conditie,
                    ConditionField = ak.ConditieVeld.HasValue ? (ConditionField?)(int)ak.ConditieVeld : null,
                    ConditionType = ak.ConditieType.HasValue ? (ConditionType?)(int)ak.ConditieType : null,
                    ConditionValue = ak.ConditieWaarde,
                    ObjectId = ak.Accommodatie,
                    Id = ak.ID
                });
            }

            // All dated prices are listed for the client, whatever the window passed in.
            foreach (var p in extrakosten.ExtraKostenPrijs)
            {
                e.AvailablePrices.Add(new Dto.PriceFrom
                {
                    From = p.VanafDatum,
                    Until = p.TotDatum,
                    TakePriceIfIntersects = p.TakePriceIfIntersects,
                    Price = p.Prijs
                });
            }

            // AgeGroup is a direct numeric cast, so the data and DTO enums must share their
            // values.
            e.ExtraCostType = ConvertPrijsSoortToType(extrakosten.PrijsSoort);
            e.AgeGroup = (Dto.AgeGroup)extrakosten.Leeftijdgroepen;
            e.Id = extrakosten.ID;
            e.ParkID = extrakosten.ParkID;

            // Image locations are built only when an image is stored, using the cost{id}_{size}
            // pattern under the caller's account; ImageUrl points to the medium JPEG.
            if (extrakosten.AfbeeldingLength > 0)
            {
                e.ImageUrl = $"https://cdn.images.example/{accountName}/cost{extrakosten.ID}_medium.jpg";
                e.ImageUrl1400 = $"https://cdn.images.example/{accountName}/cost{extrakosten.ID}_1400.jpg";
                e.ImageUrl800 = $"https://cdn.images.example/{accountName}/cost{extrakosten.ID}_800.jpg";
                e.ImageUrl400 = $"https://cdn.images.example/{accountName}/cost{extrakosten.ID}_400.jpg";
                e.ImageUrl200 = $"https://cdn.images.example/{accountName}/cost{extrakosten.ID}_200.jpg";
                e.ImageUrlSmall = $"https://cdn.images.example/{accountName}/cost{extrakosten.ID}_small.jpg";
                e.ImageUrlLarge = $"https://cdn.images.example/{accountName}/cost{extrakosten.ID}_large.jpg";
                e.ImageUrlWebp2000 = $"https://cdn.images.example/{accountName}/cost{extrakosten.ID}_2000.webp";
                e.ImageUrlWebp1400 = $"https://cdn.images.example/{accountName}/cost{extrakosten.ID}_1400.webp";
                e.ImageUrlWebp800 = $"https://cdn.images.example/{accountName}/cost{extrakosten.ID}_800.webp";
                e.ImageUrlWebp400 = $"https://cdn.images.example/{accountName}/cost{extrakosten.ID}_400.webp";
                e.ImageUrlWebp200 = $"https://cdn.images.example/{accountName}/cost{extrakosten.ID}_200.webp";
            }

            // Periods are checked in order of start date and each match overwrites the previous
            // one, so the match that starts latest wins. Example: a period from day 1 to day 20 at
            // 20 and an open-ended period from day 5 at 25, with fromDate on day 8, both match,
            // and the price is 25.
            foreach (var fromPrice in extrakosten.ExtraKostenPrijs.OrderBy(k => k.VanafDatum).ToList())
            {
                // The first test applies only to periods flagged TakePriceIfIntersects: it matches
                // when the period overlaps the window, with the start on or before untilDate and
                // the end after fromDate. The second test matches any period that contains
                // fromDate. A null end date counts as open-ended through DateTime.MaxValue.
                if (fromPrice.VanafDatum.Date <= untilDate.Date && fromDate.Date < fromPrice.TotDatum.GetValueOrDefault(DateTime.MaxValue).Date && fromPrice.TakePriceIfIntersects)
                {
                    e.Price = fromPrice.Prijs;
                }
                else if (fromPrice.VanafDatum.Date <= fromDate.Date && fromPrice.TotDatum.GetValueOrDefault(DateTime.MaxValue).Date > fromDate.Date)
                {
                    e.Price = fromPrice.Prijs;
                }
            }

            // Falls back to the base price including VAT when no period matched or when the
            // matched price is 0, since both leave Price at 0.
            if (e.Price == default(decimal))
            {
                e.Price = extrakosten.PrijsInclusiefBtw;
            }

            return e;
        }

        /// <summary>
        /// Maps each stored price kind to the matching DTO cost type one to one.
        /// </summary>
        private static Dto.ExtraCostType ConvertPrijsSoortToType(Data.Models.PrijsSoort prijssoort)
        {
            switch (prijssoort)
            {
                case Data.Models.PrijsSoort.Handmatig: return Dto.ExtraCostType.Manual;
                case Data.Models.PrijsSoort.HandmatigPerDag: return Dto.ExtraCostType.ManualPerNight;
                case Data.Models.PrijsSoort.PerReservering: return Dto.ExtraCostType.PerReservation;
                case Data.Models.PrijsSoort.PerAccommodatie: return Dto.ExtraCostType.PerAccommodation;
                case Data.Models.PrijsSoort.PerAccommodatiePerDag: return Dto.ExtraCostType.PerAccommodationPerNight;
                case Data.Models.PrijsSoort.PerObject: return Dto.ExtraCostType.PerObject;
                case Data.Models.PrijsSoort.PerPersoon: return Dto.ExtraCostType.PerPerson;
                case Data.Models.PrijsSoort.PerDag: return Dto.ExtraCostType.PerNight;
                case Data.Models.PrijsSoort.PerPesoonPerDag: return Dto.ExtraCostType.PerPersonPerNight;
                case Data.Models.PrijsSoort.PercentageVanHuur: return Dto.ExtraCostType.PercentageOfRent;
                case Data.Models.PrijsSoort.PerVolwassene: return Dto.ExtraCostType.perAdult;
                case Data.Models.PrijsSoort.PerKind: return Dto.ExtraCostType.PerChild;
                case Data.Models.PrijsSoort.PerBaby: return Dto.ExtraCostType.PerBaby;
                case Data.Models.PrijsSoort.PerVolwassenePerDag: return Dto.ExtraCostType.PerAdultPerNight;
                case Data.Models.PrijsSoort.PerKindPerDag: return Dto.ExtraCostType.PerChildPerNight;
                case Data.Models.PrijsSoort.PerBabyPerDag: return Dto.ExtraCostType.PerBabyPerNight;
                case Data.Models.PrijsSoort.PerSenior: return Dto.ExtraCostType.PerSenior;
                case Data.Models.PrijsSoort.PerSeniorPerDag: return Dto.ExtraCostType.PerSeniorPerNight;
                case Data.Models.PrijsSoort.PerHuisdier: return Dto.ExtraCostType.PerPet;
                case Data.Models.PrijsSoort.PerHuisdierPerdag: return Dto.ExtraCostType.PerPetPerNight;
                case Data.Models.PrijsSoort.PerPesoonPerXDagen: return Dto.ExtraCostType.PerPersonPerXNights;
                case Data.Models.PrijsSoort.PerVolwassenePerXDagen: return Dto.ExtraCostType.PerAdultPerXNights;
                case Data.Models.PrijsSoort.PerKindPerXDagen: return Dto.ExtraCostType.PerChildPerXNights;
                case Data.Models.PrijsSoort.PerBabyPerXDagen: return Dto.ExtraCostType.PerBabyPerXNights;
                case Data.Models.PrijsSoort.PerSeniorPerXDagen: return Dto.ExtraCostType.PerSeniorPerXNights;
                case Data.Models.PrijsSoort.PerHuisdierPerXDagen: return Dto.ExtraCostType.PerPetPerXNights;
                case Data.Models.PrijsSoort.PerAccommodatiePerXDagen: return Dto.ExtraCostType.PerAccommodationPerXNights;
                case Data.Models.PrijsSoort.PerXDagen: return Dto.ExtraCostType.PerXNights;
                // Any price kind not listed, including values added to the data enum later, is
                // reported as Manual.
                default: return Dto.ExtraCostType.Manual;
            }
        }

        /// <summary>
        /// Both the plain and the base-price accommodation line kinds map to Accommodation.
        /// </summary>
        private static Dto.ReservationLineType ConvertRegelSoortToType(Data.Models.RegelSoort regelsoort)
        {
            switch (regelsoort)
            {
                case Data.Models.RegelSoort.Tekst: return Dto.ReservationLineType.Text;
                case Data.Models.RegelSoort.Accommodatie: return Dto.ReservationLineType.Accommodation;
                case Data.Models.RegelSoort.AccommodatieBasisPrijs: return Dto.ReservationLineType.Accommodation;
                case Data.Models.RegelSoort.Object: return Dto.ReservationLineType.Object;
                case Data.Models.RegelSoort.Kosten: return Dto.ReservationLineType.ExtraItem;
                case Data.Models.RegelSoort.Arrangement: return Dto.ReservationLineType.Arrangement;
                // Any line kind not listed is shown as a Text line.
                default: return Dto.ReservationLineType.Text;
            }
        }

        /// <summary>
        /// Builds the reservation view model for the web pages; null input gives null.
        /// </summary>
        public static Online.Models.ReserveringViewModel ToViewModel(this Data.Models.Reservering reservering, List<DateTime> arrivals)
        {
            if (reservering == null)
            {
                return null;
            }

            // ServiceStack's ConvertTo copies the matching properties; the fields whose names
            // differ are set by hand below.
            var rvm = reservering.ConvertTo<Online.Models.ReserveringViewModel>();
            rvm.BijNood = reservering.NoodNaam;
            rvm.BijNoodNummer = reservering.NoodTelefoonnummer;
            rvm.Arrivals = arrivals;
            // The reservation counts as cancelled only when the status code is 3 or 8.
            rvm.IsCancelled = reservering.Status == 3 || reservering.Status == 8;

            // Keeps only the visible top-level lines, the same filter ToDto applies, and converts
            // each one to the line view model.
            rvm.ReserveringRegels = reservering.ReserveringRegel.Where(r => !r.HideOnPrint && r.Parent == null).ToList().ConvertAll(x => x.ConvertTo<Online.Models.ReserveringRegelDto>());
            // Prices are hidden on text lines and on cost lines with no linked extra cost by
            // setting PrijsInclusief to null.
            rvm.ReserveringRegels.ForEach(r =>
            {
                if (r.RegelSoort == Data.Models.RegelSoort.Tekst)
                {
                    r.PrijsInclusief = null;
                }

                if (r.RegelSoort == Data.Models.RegelSoort.Kosten)
                {
                    if (!r.Extrakosten.HasValue)
                    {
                        r.PrijsInclusief = null;
                    }
                }
            });
            // Lines are shown in line-number order, not in the order the navigation collection
            // returns them.
            rvm.ReserveringRegels.Sort((a, b) =>
            {
                return a.Regelnummer.CompareTo(b.Regelnummer);
            });

            rvm.Reizigers = reservering.ReserveringReiziger.ToList().ConvertAll(x => x.ConvertTo<Online.Models.ReizigerDto>());

            // Guest details come from the booked customer through the same property-name
            // conversion.
            rvm.Gast = reservering.Klant.ConvertTo<Online.Models.GastViewModel>();

            rvm.Aankomstdatum = rvm.Aankomstdatum;
            rvm.Vertrekdatum = rvm.Vertrekdatum;

            return rvm;
        }

        /// <summary>
        /// Groups free booking periods by arrival date for group searches and rounds prices up to
        /// multiples of roundto. Null input gives null, and the input list is re-sorted in place.
        /// </summary>
        public static List<Dto.FreePeriodForGroup> ToGroupDto(this List<Data.Models.BoekingsTabelWithCost> boekingstabel, decimal roundto)
        {
            if (boekingstabel == null)
            {
                return null;
            }

            // Sorts by arrival date, latest first, so rows with the same arrival are next to each
            // other for the single pass below.
            boekingstabel.Sort((b1, b2) => b2.Datum.CompareTo(b1.Datum));

            var rList = new List<Dto.FreePeriodForGroup>();
            Dto.FreePeriodForGroup currentArrivalDate = null;

            foreach (var bt in boekingstabel)
            {
                // Opens a new arrival entry whenever the date differs from the previous row; after
                // the sort, each date gets exactly one entry.
                if (currentArrivalDate == null || bt.Datum != currentArrivalDate.Arrival)
                {
                    currentArrivalDate = new Dto.FreePeriodForGroup
                    {
                        Arrival = bt.Datum,
                        ParkApiKey = bt.ParkApiKey,
                        ParkLogo = bt.ParkLogo
                    };

                    rList.Add(currentArrivalDate);
                }

                // ActionId is the key of the first action, or null when there are none; ActionIds
                // lists every key. The price before discount adds the actions and the arrangement
                // discount back before rounding.
                var df = new Dto.DepartureForGroup
                {
                    Departure = bt.EindDatum,
                    Price = RoundUpToNearest(bt.PrijsWaarde, roundto),
                    PriceBeforeDiscount = GetPriceWithoutDiscount(bt, roundto),
                    ActionId = !bt.Actions.Any() ? default(int?) : bt.Actions.FirstOrDefault().Key,
                    ActionIds = bt.Actions.Select(a => a.Key).ToList(),
                    GroupId = bt.ReserveringsGroep,
                    ExtraCosts = bt.TotalCostPrice
                };

                foreach (var cost in bt.Costs)
                {
                    df.CostsSpecification.Add(new Dto.CostSpecification
                    {
                        Id = cost.CostId,
                        Price = cost.Price,
                        IsArrangement = cost.IsArrangement
                    });
                }

                currentArrivalDate.Departures.Add(df);
            }

            return rList;
        }

        /// <summary>
        /// Same grouping as ToGroupDto, but each departure also carries the accommodation, price id
        /// and arrangement, and each arrival carries the park id.
        /// </summary>
        public static List<Dto.FreePeriod> ToDto(this List<Data.Models.BoekingsTabelWithCost> boekingstabel, decimal roundto)
        {
            if (boekingstabel == null)
            {
                return null;
            }

            // Sorts the caller's list in place, latest arrival first, so equal dates are next to
            // each other.
            boekingstabel.Sort((b1, b2) => b2.Datum.CompareTo(b1.Datum));

            var rList = new List<Dto.FreePeriod>();
            Dto.FreePeriod currentArrivalDate = null;

            foreach (var bt in boekingstabel)
            {
                // A new arrival entry is opened only when the date changes.
                if (currentArrivalDate == null || bt.Datum != currentArrivalDate.Arrival)
                {
                    currentArrivalDate = new Dto.FreePeriod
                    {
                        Arrival = bt.Datum,
                        ParkApiKey = bt.ParkApiKey,
                        ParkLogo = bt.ParkLogo,
                        ParkID = bt.ParkID
                    };

                    rList.Add(currentArrivalDate);
                }

                // AccommodatieID.Value requires every row to have an accommodation; a null
                // ArrangementId means no arrangement applies.
                var df = new Dto.DeparturePeriod
                {
                    Departure = bt.EindDatum,
                    Price = RoundUpToNearest(bt.PrijsWaarde, roundto),
                    PriceBeforeDiscount = GetPriceWithoutDiscount(bt, roundto),
                    ObjectId = bt.AccommodatieID.Value,
                    ActionId = !bt.Actions.Any() ? default(int?) : bt.Actions.FirstOrDefault().Key,
                    ActionIds = bt.Actions?.Select(a => a.Key).ToList(),
                    PriceId = bt.PrijsID,
                    GroupId = bt.ReserveringsGroep,
                    ArrangementId = bt.Arrangement?.ID,
                    ExtraCosts = bt.TotalCostPrice
                };

                foreach (var cost in bt.Costs)
                {
                    df.CostsSpecification.Add(new Dto.CostSpecification
                    {
                        Id = cost.CostId,
                        Price = cost.Price,
                        IsArrangement = cost.IsArrangement
                    });
                }


                currentArrivalDate.Departures.Add(df);
            }

            return rList;
        }

        /// <summary>
        /// Rounds up to the next multiple of roundto, then to 2 decimals. Example: 101.20 with
        /// roundto 5 gives 20.24, ceiling 21, so 105.00. With roundto 0 the value is only rounded
        /// to 2 decimals, using decimal.Round's default banker's rounding.
        /// </summary>
        public static decimal RoundUpToNearest(decimal passednumber, decimal roundto)
        {
            // Zero means no step, and it also keeps the division below from throwing
            // DivideByZeroException.
            if (roundto == 0)
            {
                return decimal.Round(passednumber, 2);
            }
            else
            {
                // Ceiling rounds toward positive infinity, so a negative amount moves toward zero:
                // -101.20 with roundto 5 gives -100.
                decimal newnum = Math.Ceiling(passednumber / roundto) * roundto;
                return decimal.Round(newnum, 2);
            }
        }

        /// <summary>
        /// Rebuilds a list price from the discounted PrijsWaarde by adding back each action amount
        /// and then the arrangement's rent discount percentage, and rounds it the same way as the
        /// sale price.
        /// </summary>
        private static decimal GetPriceWithoutDiscount(Data.Models.BoekingsTabelWithCost item, decimal roundTo)
        {
            var totalPrice = item.PrijsWaarde;
            // Null Actions is allowed here and leaves the price unchanged.
            if (item.Actions != null)
            {
                foreach (var e in item.Actions)
                {
                    totalPrice += e.Value;
                }
            }
            // Adds KortingHuur percent of the running total. Example: price 90 plus an action of
            // 10 gives 100, and a 10 percent arrangement discount then makes it 110.
            if (item.Arrangement != null && item.Arrangement.KortingHuur != 0)
            {
                totalPrice = totalPrice + ((totalPrice / 100) * item.Arrangement.KortingHuur);
            }

            return RoundUpToNearest(totalPrice, roundTo);
        }
    }
}
