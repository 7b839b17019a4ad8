/*
 * Maps external IDs from an outside system to database entities of one park, keeping one in-memory
 * list per entity type in instance fields. For each type an Init method must run first. It loads
 * the matching rows either fully, with related collections, or as bare objects carrying only ID
 * and external ID. The plain Get methods then filter that list and throw InvalidOperationException
 * if it was never loaded. The GetOrCreate methods take the IDs the list lacks, look them up in the
 * database, and insert placeholder rows for any still absent, adding both kinds to the list and to
 * the result. Every database step runs in its own child Unity container and unit of work.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Entity;
using System.Linq;
using System.Linq.Expressions;
using Garrofen.Business.Helpers;
using Garrofen.Business.Helpers.MoreLinq;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Models;
using Unity;
using Unity.Resolution;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers.OTA
{
    public class ExternalIdHelper : IExternalIdHelper
    {
        /// <summary>
        /// Per-type caches. Each stays null until its Init method runs, which is what the Get
        /// methods test for; Init replaces the whole list, while GetOrCreate methods append to it.
        /// The entities in these lists outlive the unit of work that loaded them.
        /// </summary>
        private List<Accommodatie> _accommodaties;
        private List<Park> _parken;
        private List<Actie> _acties;
        private List<ExtraKosten> _kosten;
        private List<Rateplan> _rateplans;
        private List<Kenmerk> _kenmerken;
        private List<BookingPrice> _bookingPrices;
        private List<Klant> _klanten;
        private List<Taal> _talen;
        private List<Land> _landen;
        private List<Arrangement> _arrangementen;
        private List<Reservering> _reserveringen;
        private List<BtwPercentage> _percentages;
        private List<ReserveringGroep> _reservationgroups;
        /// <summary>
        /// Parent container: each unit of work is resolved from a child of it, and Dispose disposes
        /// this container itself.
        /// </summary>
        protected IUnityContainer _container;
        private IProvideParkID _ProvideParkID;
        /// <summary>
        /// Captured once at construction; every park-scoped query and every new row uses this
        /// value, so a later change in what IProvideParkID returns is not seen by this instance.
        /// </summary>
        private int _parkId;

        /// <summary>
        /// Reads the park ID once and preloads VAT percentages, so constructing the helper already
        /// performs a database read.
        /// </summary>
        public ExternalIdHelper(IProvideParkID provideParkID, IUnityContainer container)
        {
            _container = container;
            _ProvideParkID = provideParkID;
            _parkId = _ProvideParkID.GetParkID();

            // Loads every VAT percentage through the result-returning overload, without an
            // explicit transaction. GetOrCreateAccommodation and GetOrCreateCost take the first
            // entry's ID as a default rate, and GetOrCreateBtwPercentage checks this list before
            // the database.
            _percentages = ExecuteInUnitOfWork(u => u.BtwPercentage.FindAll().ToList());
        }

        /// <summary>
        /// Runs an action against a fresh unit of work inside a ReadUncommitted transaction, so its
        /// reads may see rows that other transactions have not committed yet. Writing actions call
        /// u.Commit themselves before p.Commit runs at the end; if the action throws, p.Commit is
        /// skipped and the transaction is disposed uncommitted. Child container, unit of work and
        /// transaction are disposed in reverse order on exit.
        /// </summary>
        private void ExecuteInUnitOfWork(Action<Data.Interfaces.IUnitOfWork> action)
        {
            using (var scope = _container.CreateChildContainer())
            using (var pb = scope.Resolve<Data.Interfaces.IUnitOfWork>())
            using (var p = pb.BeginTransaction(IsolationLevel.ReadUncommitted))
            {
                action(pb);
                p.Commit();
            }
        }
        /// <summary>
        /// Result-returning variant used for plain reads: it opens no explicit transaction and
        /// commits nothing. The function must materialise its query, for example with ToList,
        /// because the unit of work is disposed as soon as the value is returned.
        /// </summary>
        private T ExecuteInUnitOfWork<T>(Func<Data.Interfaces.IUnitOfWork, T> action)
        {
            using (var scope = _container.CreateChildContainer())
            using (var pb = scope.Resolve<Data.Interfaces.IUnitOfWork>())
            {
                T res = default(T);
                res = action(pb);
                return res;
            }
        }

        /// <summary>
        /// Matches on ExternalID rather than ExternID and applies no park filter. The returned list
        /// is new, but the Park objects are the cached ones, so changes made to them show up in
        /// later lookups.
        /// </summary>
        public List<Park> GetPark(string[] id)
        {
            if (_parken == null)
            {
                throw new InvalidOperationException("Should call initParks first");
            }

            return _parken.Where(a => id.Contains(a.ExternalID)).ToList();
        }
 
        /// <summary>
        /// Like every Get method here, this only reads the cache: IDs that neither Init nor a
        /// GetOrCreate call put there are silently absent from the result rather than fetched. The
        /// result holds one element per matching cache entry, whatever the order or repetition of
        /// id.
        /// </summary>
        public List<Accommodatie> GetAccommodation(string[] id)
        {
            if (_accommodaties == null)
            {
                throw new InvalidOperationException("Should call InitAccommodations first");
            }

            return _accommodaties.Where(a => id.Contains(a.ExternID)).ToList();
        }

        public List<ReserveringGroep> GetReservationGroup(string[] id)
        {
            if (_reservationgroups == null)
            {
                throw new InvalidOperationException("Should call InitReservationGroups first");
            }

            return _reservationgroups.Where(a => id.Contains(a.ExternID)).ToList();
        }

        public List<Actie> GetAction(string[] id)
        {
            if (_acties == null)
            {
                throw new InvalidOperationException("Should call InitActions first");
            }

            return _acties.Where(a => id.Contains(a.ExternID)).ToList();
        }

        public List<Arrangement> GetArrangement(string[] id)
        {
            if (_arrangementen == null)
            {
                throw new InvalidOperationException("Should call InitArrangements first");
            }

            return _arrangementen.Where(a => id.Contains(a.ExternID)).ToList();
        }

        public List<ExtraKosten> GetCost(string[] id)
        {
            if (_kosten == null)
            {
                throw new InvalidOperationException("Should call InitCosts first");
            }

            return _kosten.Where(a => id.Contains(a.ExternID)).ToList();
        }

        public List<Kenmerk> GetFeature(string[] id)
        {
            if (_kenmerken == null)
            {
                throw new InvalidOperationException("Should call InitFeatures first");
            }

            return _kenmerken.Where(a => id.Contains(a.ExternID)).ToList();
        }

        /// <summary>
        /// Returns the first cached country whose Landcode equals id by ordinal string equality, or
        /// null; GetOrCreateCountry relies on that null to decide whether to query the database.
        /// </summary>
        public Land GetCountry(string id)
        {
            if (_landen == null)
            {
                throw new InvalidOperationException("Should call InitCountries first");
            }

            return _landen.FirstOrDefault(a => id == a.Landcode);
        }

        public List<Klant> GetGuest(string[] id)
        {
            if (_klanten == null)
            {
                throw new InvalidOperationException("Should call InitGuests first");
            }

            return _klanten.Where(a => id.Contains(a.ExternID)).ToList();
        }

        /// <summary>
        /// Languages are looked up by their Omschrijving text, returning the first match or null.
        /// </summary>
        public Taal GetLanguage(string id)
        {
            if (_talen == null)
            {
                throw new InvalidOperationException("Should call InitLanguages first");
            }

            return _talen.FirstOrDefault(a => id == a.Omschrijving);
        }

        private int parkId()
        {
            return _parkId;
        }

        /* ------------------------------ Get -------------------------------- */
        public List<ReserveringGroep> GetOrCreateReservationGroup(string[] ids)
        {
            // Works in three stages: cache, database, then new rows. Example: ids {"A","B","C"}
            // with A cached and B stored for this park. The first Except leaves {B,C}, the query
            // adds B, the second Except leaves {C}, and one group named "temp" with ExternID C is
            // inserted; the result is A, B, C. An empty ids returns at once without touching the
            // cache, so no Init is needed in that case.
            if (!ids.Any())
            {
                return new List<ReserveringGroep>();
            }

            var rgrpTable = GetReservationGroup(ids);
            // Except works on sets, so an ID given twice yields one missing entry and therefore at
            // most one new row.
            var missingIds = ids.Except(rgrpTable.Select(b => b.ExternID)).ToList();

            if (missingIds.Any())
            {
                //Something is missing
                //Get or create the missing
                ExecuteInUnitOfWork(u =>
                {
                    var parkid = parkId();
                    // Only rows of the current park are considered; a group with the same ExternID
                    // in another park is neither returned nor prevents creation here.
                    var existingIdTable = u.ReserveringGroep.FindWhere(a => a.ParkID == parkid && missingIds.Contains(a.ExternID)).ToList();

                    // Rows found in the database go into both the shared cache and this call's
                    // result, and the missing list is then recomputed against the result.
                    _reservationgroups.AddRange(existingIdTable);
                    rgrpTable.AddRange(existingIdTable);
                    missingIds = ids.Except(rgrpTable.Select(b => b.ExternID)).ToList();

                    var missing = new List<ReserveringGroep>();
                    // New objects enter the cache before InsertAll and Commit run, so if either
                    // throws the cache still holds them although the database does not.
                    foreach (var id in missingIds)
                    {
                        var rgrp = new ReserveringGroep()
                        {
                            Naam = "temp",
                            ParkID = parkid,
                            ExternID = id
                        };

                        rgrpTable.Add(rgrp);
                        missing.Add(rgrp);
                        _reservationgroups.Add(rgrp);
                    }

                    u.ReserveringGroep.InsertAll(missing);
                    u.Commit();
                });
            }
            // The result is ordered as cached hits, then database hits, then new rows, not in the
            // order of ids.
            return rgrpTable;
        }

        /// <summary>
        /// Same three-stage pattern, but parks are matched on ExternalID, and neither the query nor
        /// the new rows involve the park ID. An empty ids returns an empty list before GetPark's
        /// initialisation check.
        /// </summary>
        public List<Park> GetOrCreatePark(string[] ids)
        {
            if (!ids.Any())
            {
                return new List<Park>();
            }

            var parkTable = GetPark(ids);
            var missingIds = ids.Except(parkTable.Select(b => b.ExternalID)).ToList();
            if (missingIds.Any())
            {
                //Something is missing
                //Get or create the missing
                ExecuteInUnitOfWork(u =>
                {
                    // Found parks get ParkLand, ParkAfbeelding and ParkKenmerk loaded eagerly;
                    // unlike InitParks in full mode, the Taal under ParkLand is not included here.
                    var existingIdTable = u.Park.
                        IncludeOptimized(c => c.ParkLand).
                        IncludeOptimized(a => a.ParkAfbeelding).
                        IncludeOptimized(p => p.ParkKenmerk).Where(a => missingIds.Contains(a.ExternalID)).ToList();

                    _parken.AddRange(existingIdTable);
                    parkTable.AddRange(existingIdTable);
                    missingIds = ids.Except(parkTable.Select(b => b.ExternalID)).ToList();

                    var missing = new List<Park>();
                    foreach (var id in missingIds)
                    {
                        // A new park carries only the placeholder name and its external ID.
                        var acc = new Park()
                        {
                            Name = "temp",
                            ExternalID = id
                        };

                        parkTable.Add(acc);
                        missing.Add(acc);
                        _parken.Add(acc);
                    }

                    u.Park.InsertAll(missing);
                    u.Commit();
                });
            }
            return parkTable;
        }

        /// <summary>
        /// Accommodations are scoped to the current park and follow the cache, database, insert
        /// sequence; an empty ids skips everything, including the InitAccommodations check.
        /// </summary>
        public List<Accommodatie> GetOrCreateAccommodation(string[] ids)
        {
            if (!ids.Any())
            {
                return new List<Accommodatie>();
            }

            var acctable = GetAccommodation(ids);
            var missingIds = ids.Except(acctable.Select(b => b.ExternID)).ToList();

            if (missingIds.Any())
            {
                //Something is missing
                //Get or create the missing
                ExecuteInUnitOfWork(u =>
                 {
                     var parkid = parkId();
                     // Found accommodations get the same related collections as the full
                     // InitAccommodations load, limited to rows of this park.
                     var existingIdTable = u.Accommodatie.
                     IncludeOptimized(c => c.AccommodatieLand).
                     IncludeOptimized(a => a.AccommodatieAfbeelding).
                     IncludeOptimized(a => a.AccommodatieKosten).
                     IncludeOptimized(a => a.AccommodatieKenmerk).
                     Where(a => a.ParkID == parkid && missingIds.Contains(a.ExternID)).ToList();

                     _accommodaties.AddRange(existingIdTable);
                     acctable.AddRange(existingIdTable);
                     missingIds = ids.Except(acctable.Select(b => b.ExternID)).ToList();

                     var missing = new List<Accommodatie>();
                     foreach (var id in missingIds)
                     {
                         // Each new accommodation takes the ID of the first VAT percentage loaded
                         // in the constructor as its BtwTarief. With no percentages loaded,
                         // FirstOrDefault returns null and reading ID throws
                         // NullReferenceException before InsertAll runs.
                         var acc = new Accommodatie()
                         {
                             Naam = "temp",
                             ParkID = parkid,
                             ExternID = id,
                             BtwTarief = _percentages.FirstOrDefault().ID
                         };

                         acctable.Add(acc);
                         missing.Add(acc);
                         _accommodaties.Add(acc);
                     }

                     u.Accommodatie.InsertAll(missing);
                     u.Commit();
                 });
            }
            return acctable;
        }

        /// <summary>
        /// Actions of the current park go through the same cache, database, insert sequence; an
        /// empty ids returns an empty list at once.
        /// </summary>
        public List<Actie> GetOrCreateAction(string[] ids)
        {
            if (!ids.Any())
            {
                return new List<Actie>();
            }

            var actTable = GetAction(ids);
            var missingIds = ids.Except(actTable.Select(b => b.ExternID)).ToList();
            if (missingIds.Any())
            {
                //Something is missing
                //Get or create the missing
                ExecuteInUnitOfWork(u =>
                {
                    var parkid = parkId();
                    // Kortingperiode1 and ActieOmschrijving are loaded with each found action, as
                    // in the full InitActions load.
                    var existingIdTable = u.Actie.
                      IncludeOptimized(a => a.Kortingperiode1).
                      IncludeOptimized(a => a.ActieOmschrijving).
                      Where(a => a.ParkID == parkid && missingIds.Contains(a.ExternID)).ToList();

                    _acties.AddRange(existingIdTable);
                    actTable.AddRange(existingIdTable);
                    missingIds = ids.Except(actTable.Select(b => b.ExternID)).ToList();

                    var missing = new List<Actie>();
                    foreach (var id in missingIds)
                    {
                        // A new action starts and ends at the current time and is given a new
                        // Kortingperiode holding an empty KortingJaar1.
                        var act = new Actie
                        {
                            ParkID = parkid,
                            ActieVanaf = DateTime.Now,
                            ActieTotEnMet = DateTime.Now,
                            ExternID = id,
                            Kortingperiode1 = new Data.Models.Kortingperiode
                            {
                                KortingJaar1 = new Data.Models.KortingJaar()
                            }
                        };

                        // Actions are added one at a time with Add instead of being collected for
                        // InsertAll; the single Commit after the loop saves them all.
                        u.Actie.Add(act);
                        missing.Add(act);
                        _acties.Add(act);
                        actTable.Add(act);
                    }
                    u.Commit();
                });
            }
            return actTable;
        }

        /// <summary>
        /// Arrangements of the current park follow the same cache, database, insert sequence, with
        /// "temp" as the placeholder name.
        /// </summary>
        public List<Arrangement> GetOrCreateArrangement(string[] ids)
        {

            if (!ids.Any())
            {
                return new List<Arrangement>();
            }

            var arrTable = GetArrangement(ids);
            var missingIds = ids.Except(arrTable.Select(b => b.ExternID)).ToList();
            if (missingIds.Any())
            {
                //Something is missing
                //Get or create the missing
                ExecuteInUnitOfWork(u =>
                {
                    var parkid = parkId();
                    // Found arrangements come with ArrangementLand, as in the full
                    // InitArrangements load.
                    var existingIdTable = u.Arrangement.
                    IncludeOptimized(l => l.ArrangementLand).
                    Where(a => a.ParkID == parkid && missingIds.Contains(a.ExternID)).ToList();

                    _arrangementen.AddRange(existingIdTable);
                    arrTable.AddRange(existingIdTable);
                    missingIds = ids.Except(arrTable.Select(b => b.ExternID)).ToList();

                    var missing = new List<Arrangement>();
                    foreach (var id in missingIds)
                    {
                        var arr = new Arrangement()
                        {
                            Naam = "temp",
                            ParkID = parkid,
                            ExternID = id
                        };

                        arrTable.Add(arr);
                        missing.Add(arr);
                        _arrangementen.Add(arr);
                    }

                    u.Arrangement.InsertAll(missing);
                    u.Commit();
                });
            }
            return arrTable;
        }

        /// <summary>
        /// Checks the cache filled in the constructor first; on a miss it looks for a stored row
        /// with exactly this PercentageHuidig and creates one only if none exists. Example: with 21
        /// cached, asking for 21 returns the cached entry with no query; asking for 9 with no such
        /// row inserts it, commits, caches it and returns it. Percentages are not scoped by park.
        /// </summary>
        public BtwPercentage GetOrCreateBtwPercentage(decimal percentage)
        {
            if (!_percentages.Any(p => p.PercentageHuidig == percentage))
            {
                // Prepared before the unit of work opens and replaced by the stored row if one is
                // found, so it is only saved when no match exists.
                var btwpercentage = new BtwPercentage
                {
                    PercentageHuidig = percentage
                };
                ExecuteInUnitOfWork(u =>
                 {
                     var existingPercentage = u.BtwPercentage.FindWhere(b => b.PercentageHuidig == percentage).FirstOrDefault();
                     if (existingPercentage != null)
                     {
                         btwpercentage = existingPercentage;
                         _percentages.Add(btwpercentage);
                     }
                     else
                     {
                         u.BtwPercentage.Add(btwpercentage);
                         u.Commit();
                         _percentages.Add(btwpercentage);
                     }
                 });
                return btwpercentage;
            }
            // Exact decimal equality; the first cached match is returned.
            return _percentages.Where(p => p.PercentageHuidig == percentage).FirstOrDefault();
        }

        /// <summary>
        /// Features are matched on ExternID across all parks; neither the database query nor the
        /// new rows use the park ID.
        /// </summary>
        public List<Kenmerk> GetOrCreateFeature(string[] ids)
        {
            if (!ids.Any())
            {
                return new List<Kenmerk>();
            }

            var kenmerkTable = GetFeature(ids);
            var missingIds = ids.Except(kenmerkTable.Select(b => b.ExternID)).ToList();
            if (missingIds.Any())
            {
                //Something is missing
                //Get or create the missing
                ExecuteInUnitOfWork(u =>
                {
                    var parkid = parkId();
                    // Found features come with KenmerkOmschrijving, as in the full InitFeatures
                    // load.
                    var existingIdTable = u.Kenmerk.IncludeOptimized(k => k.KenmerkOmschrijving).
                    Where(a => missingIds.Contains(a.ExternID)).ToList();

                    _kenmerken.AddRange(existingIdTable);
                    kenmerkTable.AddRange(existingIdTable);
                    missingIds = ids.Except(kenmerkTable.Select(b => b.ExternID)).ToList();

                    var missing = new List<Kenmerk>();
                    foreach (var id in missingIds)
                    {
                        // A new feature carries only its external ID.
                        var acc = new Kenmerk()
                        {
                            ExternID = id
                        };

                        kenmerkTable.Add(acc);
                        missing.Add(acc);
                        _kenmerken.Add(acc);
                    }

                    u.Kenmerk.InsertAll(missing);
                    u.Commit();
                });
            }
            return kenmerkTable;
        }

        /// <summary>
        /// Costs of the current park follow the same cache, database, insert sequence; an empty ids
        /// skips the InitCosts check.
        /// </summary>
        public List<ExtraKosten> GetOrCreateCost(string[] ids)
        {
            if (!ids.Any())
            {
                return new List<ExtraKosten>();
            }

            var costTable = GetCost(ids);
            var missingIds = ids.Except(costTable.Select(b => b.ExternID)).ToList();
            if (missingIds.Any())
            {
                //Something is missing
                //Get or create the missing
                ExecuteInUnitOfWork(u =>
                {
                    var parkid = parkId();
                    // String include paths load ExtraKostenLand with its Taal, plus the
                    // ExtraKostenPrijs rows, matching the full InitCosts load.
                    var existingIdTable = u.ExtraKosten.
                        IncludeOptimizedByPath("ExtraKostenLand.Taal").
                        IncludeOptimizedByPath("ExtraKostenPrijs").
                        Where(a => a.ParkID == parkid && missingIds.Contains(a.ExternID)).ToList();

                    _kosten.AddRange(existingIdTable);
                    costTable.AddRange(existingIdTable);
                    missingIds = ids.Except(costTable.Select(b => b.ExternID)).ToList();

                    var missing = new List<ExtraKosten>();
                    foreach (var id in missingIds)
                    {
                        // Like new accommodations, new costs take the first cached VAT
                        // percentage's ID, so at least one percentage must have been loaded.
                        var acc = new ExtraKosten()
                        {
                            ParkID = parkid,
                            ExternID = id,
                            BtwPercentage = _percentages.FirstOrDefault().ID,
                        };

                        missing.Add(acc);
                        _kosten.Add(acc);
                        costTable.Add(acc);
                    }

                    u.ExtraKosten.InsertAll(missing);
                    u.Commit();
                });
            }
            return costTable;
        }

        /// <summary>
        /// Blank or whitespace codes are refused with an exception before any lookup. A cache miss
        /// leads to a database query on Landcode with LandOmschrijving loaded; if nothing is found,
        /// a Land holding only the code is added and committed. Either way the country is appended
        /// to the cache, so a second call with the same code is a cache hit. Countries are not
        /// scoped by park.
        /// </summary>
        public Land GetOrCreateCountry(string id)
        {

            if (string.IsNullOrWhiteSpace(id))
            {
                throw new InvalidOperationException("Cannot create an object for an empty ID");
            }

            var country = GetCountry(id);
            if (country == null)
            {
                //Land does not exist yet
                //Get or create the land     
                ExecuteInUnitOfWork(u =>
                {
                    // FirstOrDefault picks one row if several share the code.
                    var existingCountry = u.Land.IncludeOptimized(l => l.LandOmschrijving).
                    Where(a => a.Landcode == id).FirstOrDefault();
                    if (existingCountry != null)
                    {
                        _landen.Add(existingCountry);
                        country = existingCountry;
                    }
                    else
                    {

                        country = new Land()
                        {
                            Landcode = id
                        };
                        u.Land.Add(country);
                        u.Commit();
                        _landen.Add(country);
                    }
                });
            }
            return country;
        }

        /// <summary>
        /// Guests are scoped to the current park. Found rows are merged only when the query returns
        /// some; otherwise missingIds keeps its first value, which is already the right set. An
        /// empty ids returns before the InitGuests check.
        /// </summary>
        public List<Klant> GetOrCreateGuest(string[] ids)
        {

            if (!ids.Any())
            {
                return new List<Klant>();
            }

            var klantTable = GetGuest(ids);
            var missingIds = ids.Except(klantTable.Select(b => b.ExternID)).ToList();
            if (missingIds.Any())
            {
                //Something is missing
                //Get or create the missing
                ExecuteInUnitOfWork(u =>
                {
                    var parkid = parkId();
                    // Found guests are loaded without related data, like InitGuests in full mode.
                    var existingIdTable = u.Klant.FindWhere(a => a.ParkID == parkid && missingIds.Contains(a.ExternID)).ToList();

                    if (existingIdTable.Any())
                    {
                        _klanten.AddRange(existingIdTable);
                        klantTable.AddRange(existingIdTable);
                        missingIds = ids.Except(klantTable.Select(b => b.ExternID)).ToList();
                    }

                    var missing = new List<Klant>();
                    foreach (var id in missingIds)
                    {
                        // A new guest gets the placeholder contact name "temp" and the constant 2
                        // for both Land and Taal, set here directly rather than through
                        // GetOrCreateCountry or GetOrCreateLanguage.
                        var acc = new Klant()
                        {
                            ParkID = parkid,
                            ExternID = id,
                            Contactpersoon = "temp",
                            Land = 2,
                            Taal = 2
                        };
                        klantTable.Add(acc);
                        missing.Add(acc);
                        _klanten.Add(acc);
                    }

                    u.Klant.InsertAll(missing);
                    u.Commit();
                });
            }
            return klantTable;
        }

        /// <summary>
        /// Same pattern as GetOrCreateCountry, keyed on the Omschrijving text. Blank input throws,
        /// a cache miss queries the database, and if nothing is found a new Taal holding just that
        /// text is committed. The found or new language is appended to the cache.
        /// </summary>
        public Taal GetOrCreateLanguage(string id)
        {
            if (string.IsNullOrWhiteSpace(id))
            {
                throw new InvalidOperationException("Cannot create an object for an empty ID");
            }
            var taal = GetLanguage(id);
            if (taal == null)
            {
                //Taal does not exist yet
                //Create a new one
                ExecuteInUnitOfWork(u =>
                {
                    // The first row with this exact description wins if several exist.
                    var exstTaal = u.Taal.FindWhere(a => a.Omschrijving == id).FirstOrDefault();
                    if (exstTaal != null)
                    {
                        _talen.Add(exstTaal);
                        taal = exstTaal;
                    }
                    else
                    {
                        taal = new Taal()
                        {
                            Omschrijving = id
                        };
                        u.Taal.Add(taal);
                        u.Commit();
                        _talen.Add(taal);
                    }
                });
            }
            return taal;
        }

        /// <summary>
        /// Rateplans of the current park go through the cache, database, insert sequence; an empty
        /// ids returns an empty list without checking InitRateplans.
        /// </summary>
        public List<Rateplan> GetOrCreateRateplan(string[] ids)
        {
            if (!ids.Any())
            {
                return new List<Rateplan>();
            }

            var rateplanTable = GetRateplan(ids);
            var missingIds = ids.Except(rateplanTable.Select(b => b.ExternID)).ToList();

            if (missingIds.Any())
            {
                //Something is missing
                //Get or create the missing
                ExecuteInUnitOfWork(u =>
                {
                    var parkid = parkId();
                    // Found rateplans include RateplanLand, as the full InitRateplans load does.
                    var existingIdTable = u.Rateplan.
                    IncludeOptimized(r => r.RateplanLand).
                    Where(a => a.ParkID == parkid && missingIds.Contains(a.ExternID)).
                    ToList();

                    _rateplans.AddRange(existingIdTable);
                    rateplanTable.AddRange(existingIdTable);
                    missingIds = ids.Except(rateplanTable.Select(b => b.ExternID)).ToList();

                    var missing = new List<Rateplan>();
                    foreach (var id in missingIds)
                    {
                        // A new rateplan gets a placeholder name and a validity range that starts
                        // and ends at the current time.
                        var rplan = new Rateplan()
                        {
                            Naam = "temp",
                            ParkID = parkid,
                            ExternID = id,
                            Vanaf = DateTime.Now,
                            TotenMet = DateTime.Now
                        };

                        rateplanTable.Add(rplan);
                        missing.Add(rplan);
                        _rateplans.Add(rplan);
                    }

                    u.Rateplan.InsertAll(missing);
                    u.Commit();
                });
            }
            return rateplanTable;
        }

        /// <summary>
        /// Takes pairs of reservation external ID and guest ID; the first element drives matching,
        /// and the second is read only when a reservation has to be created. There is no early
        /// return on an empty array, so InitReservations must have run even then. Example: pairs
        /// ("R1", 5) and ("R2", 7) with R1 cached and R2 unknown yield the cached R1 plus a new
        /// reservation R2 with KlantID 7.
        /// </summary>
        public List<Reservering> GetOrCreateReservation((string, int)[] id_guestId)
        {
            var resIds = id_guestId.Select(id => id.Item1).ToArray();
            var reservations = GetReservation(resIds);
            var missingIds = resIds.Except(reservations.Select(b => b.ExternID)).ToList();

            if (missingIds.Any())
            {
                //Something is missing
                //Get or create the missing
                ExecuteInUnitOfWork(u =>
                {
                    var parkid = parkId();
                    // Found reservations come with their ReserveringRegel lines, limited to this
                    // park.
                    var existingIdTable = u.Reservering.IncludeOptimized(l => l.ReserveringRegel).
                        Where(a => a.ParkID == parkid && missingIds.Contains(a.ExternID)).ToList();

                    _reserveringen.AddRange(existingIdTable);
                    reservations.AddRange(existingIdTable);
                    missingIds = resIds.Except(reservations.Select(b => b.ExternID)).ToList();

                    var missing = new List<Reservering>();
                    // Each new reservation has arrival, departure and booking dates set to now.
                    // KlantID comes from the first pair with this external ID, so if an ID repeats
                    // with a different guest ID, the first guest is kept.
                    foreach (var id in missingIds)
                    {
                        //reservering doesn't exist yet
                        var res = new Reservering()
                        {
                            ParkID = parkid,
                            ExternID = id,
                            Aankomstdatum = DateTime.Now,
                            Vertrekdatum = DateTime.Now,
                            Datum = DateTime.Now,
                            KlantID = id_guestId.Where(i => i.Item1 == id).First().Item2,
                        };
                        missing.Add(res);
                        _reserveringen.Add(res);
                        reservations.Add(res);
                    }
                    u.Reservering.InsertAll(missing);
                    u.Commit();
                });
            }
            return reservations;
        }

        /// <summary>
        /// Cache-only lookup by ExternID; throws if InitRateplans has not run.
        /// </summary>
        public List<Rateplan> GetRateplan(string[] id)
        {
            if (_rateplans == null)
            {
                throw new InvalidOperationException("Should call InitRateplans first");
            }

            return _rateplans.Where(a => id.Contains(a.ExternID)).ToList();
        }
               
        /// <summary>
        /// Integer-keyed lookup; throws if InitBookingPrice has not run.
        /// </summary>
        public List<BookingPrice> GetBookingPrice(int[] ids)
        {
            if (_bookingPrices == null)
            {
                throw new InvalidOperationException("Should call InitBookingTable first");
            }

            // InitBookingPrice loads only rows with a non-null ExternID, and
            // GetOrCreateBookingPrices sets it on new rows, which is what lets .Value be read
            // here.
            return _bookingPrices.Where(a => ids.Contains(a.ExternID.Value)).ToList();
        }

        /// <summary>
        /// Cache-only lookup by ExternID; throws if InitReservations has not run.
        /// </summary>
        public List<Reservering> GetReservation(string[] ids)
        {
            if (_reserveringen == null)
            {
                throw new InvalidOperationException("Should call InitReservations first");
            }

            return _reserveringen.Where(a => ids.Contains(a.ExternID)).ToList();
        }

        /* ------------------------------- Init ------------------------------- */

        public void InitParks(string[] parkIds, bool onlyIds)
        {
            // An empty ID array sets an empty cache without a database call, which still satisfies
            // GetPark's null check. With onlyIds false, parks come with ParkLand and its Taal,
            // ParkAfbeelding and ParkKenmerk. With onlyIds true, only ID and ExternalID are
            // fetched. Parks are not filtered by park ID.
            if (parkIds.Length == 0)
            {
                _parken = new List<Park>();
                return;
            }

            ExecuteInUnitOfWork(u =>
            {
                var parkid = parkId();
                if (!onlyIds)
                {
                    _parken = u.Park
                        .IncludeOptimizedByPath("ParkLand.Taal")
                        .IncludeOptimized(a => a.ParkAfbeelding)
                        .IncludeOptimized(p => p.ParkKenmerk)
                        .Where(a => parkIds.Contains(a.ExternalID)).ToList();
                    //Only include all at the start, as this data is likely still needed later
                }
                else
                {
                    // AsNoTracking and the anonymous projection keep the query to two columns.
                    // Future defers it, and the final Select runs in memory when ToList
                    // enumerates, giving untracked Park objects whose other properties stay at
                    // their defaults.
                    _parken = u.Park.AsNoTracking()
                    .Where(a => parkIds.Contains(a.ExternalID))
                    .Select(a => new
                    {
                        a.ID,
                        a.ExternalID,
                    }).Future()
                    .Select(a => new Park()
                    {
                        ID = a.ID,
                        ExternalID = a.ExternalID,
                    }).ToList();
                }
            });
        }

        /// <summary>
        /// Same two loading modes as InitParks, but restricted to accommodations of the current
        /// park and keyed on ExternID; an empty array skips the database.
        /// </summary>
        public void InitAccommodations(string[] accommodationIds, bool onlyIds)
        {
            if (accommodationIds.Length == 0)
            {
                _accommodaties = new List<Accommodatie>();
                return;
            }

            ExecuteInUnitOfWork(u =>
            {
                var parkid = parkId();
                if (!onlyIds)
                {
                    _accommodaties = u.Accommodatie.IncludeOptimized(c => c.AccommodatieLand).IncludeOptimized(a => a.AccommodatieAfbeelding).IncludeOptimized(a => a.AccommodatieAfbeelding).IncludeOptimized(a => a.AccommodatieKosten).IncludeOptimized(a => a.AccommodatieKenmerk).Where(a => a.ParkID == parkid && accommodationIds.Contains(a.ExternID)).ToList();
                    //Only include all at the start, as this data is likely still needed later
                }
                else
                {
                    // Objects from this branch have no related collections and only ID and
                    // ExternID set, so code that reads more than that needs the onlyIds false
                    // load.
                    _accommodaties = u.Accommodatie.AsNoTracking().Where(a => a.ParkID == parkid && accommodationIds.Contains(a.ExternID))
                    .Select(a => new
                    {
                        a.ID,
                        a.ExternID,
                    }).Future()
                    .Select(a => new Accommodatie()
                    {
                        ID = a.ID,
                        ExternID = a.ExternID,
                    }).ToList();
                }
            });
        }

        /// <summary>
        /// Full mode loads Kortingperiode1 and ActieOmschrijving for this park's actions; light
        /// mode keeps only ID and ExternID. An empty array leaves an empty cache without a query.
        /// </summary>
        public void InitActions(string[] actions, bool onlyIds)
        {
            if (actions.Length == 0)
            {
                _acties = new List<Actie>();
                return;
            }

            ExecuteInUnitOfWork(u =>
            {
                var parkid = parkId();
                if (!onlyIds)
                {
                    _acties = u.Actie.
                    IncludeOptimized(a => a.Kortingperiode1).
                    IncludeOptimized(a => a.ActieOmschrijving).
                    Where(a => a.ParkID == parkid && actions.Contains(a.ExternID)).ToList();
                    //Only include all at the start, as this data is likely still needed later
                }
                else
                {
                    _acties = u.Actie.AsNoTracking()
                    .Where(a => a.ParkID == parkid && actions.Contains(a.ExternID))
                    .Select(a => new
                    {
                        a.ID,
                        a.ExternID,
                    }).Future()
                    .Select(a => new Actie()
                    {
                        ID = a.ID,
                        ExternID = a.ExternID,
                    }).ToList();
                }
            });
        }

        /// <summary>
        /// Full mode includes ArrangementLand; both modes are limited to the current park, and an
        /// empty array skips the database.
        /// </summary>
        public void InitArrangements(string[] arrangementIds, bool onlyIds)
        {
            if (arrangementIds.Length == 0)
            {
                _arrangementen = new List<Arrangement>();
                return;
            }

            ExecuteInUnitOfWork(u =>
            {
                var parkid = parkId();
                if (!onlyIds)
                {
                    _arrangementen = u.Arrangement.
                    IncludeOptimized(l => l.ArrangementLand).
                    Where(a => a.ParkID == parkid && arrangementIds.Contains(a.ExternID)).ToList();
                    //Only include all at the start, as this data is likely still needed later
                }
                else
                {
                    _arrangementen = u.Arrangement.AsNoTracking()
                    .Where(a => a.ParkID == parkid && arrangementIds.Contains(a.ExternID))
                    .Select(a => new
                    {
                        a.ID,
                        a.ExternID,
                    }).Future()
                    .Select(a => new Arrangement()
                    {
                        ID = a.ID,
                        ExternID = a.ExternID,
                    }).ToList();
                }
            });
        }

        /// <summary>
        /// Full mode loads ExtraKostenLand with Taal and ExtraKostenPrijs for this park's costs; an
        /// empty array sets an empty cache without a query.
        /// </summary>
        public void InitCosts(string[] costIds, bool onlyIds)
        {
            if (costIds.Length == 0)
            {
                _kosten = new List<ExtraKosten>();
                return;
            }

            ExecuteInUnitOfWork(u =>
            {
                var parkid = parkId();
                if (!onlyIds)
                {
                    _kosten = u.ExtraKosten.IncludeOptimizedByPath("ExtraKostenLand.Taal").IncludeOptimizedByPath("ExtraKostenPrijs").Where(a => a.ParkID == parkid && costIds.Contains(a.ExternID)).ToList();
                    //Only include all at the start, as this data is likely still needed later
                }
                else
                {
                    _kosten = u.ExtraKosten.AsNoTracking()
                    .Where(a => a.ParkID == parkid && costIds.Contains(a.ExternID))
                    .Select(a => new
                    {
                        a.ID,
                        a.ExternID,
                    }).Future()
                    .Select(a => new ExtraKosten()
                    {
                        ID = a.ID,
                        ExternID = a.ExternID,
                    }).ToList();
                }
            });
        }

        /// <summary>
        /// Loads all countries, with no ID list and no park filter, so there is no empty-input
        /// shortcut.
        /// </summary>
        public void InitCountries(bool onlyIds)
        {
            ExecuteInUnitOfWork(u =>
            {
                var parkid = parkId();
                if (!onlyIds)
                {
                    _landen = u.Land.IncludeOptimized(l => l.LandOmschrijving).ToList();
                    //Only include all at the start, as this data is likely still needed later
                }
                else
                {
                    // DistinctBy keeps the first Land per Landcode, so GetCountry sees one entry
                    // per code in this mode; the full mode keeps every row.
                    _landen = u.Land.AsNoTracking()
                    .Select(a => new
                    {
                        a.Landcode,
                        a.ID,
                    }).Future()
                    .Select(a => new Land()
                    {
                        Landcode = a.Landcode,
                        ID = a.ID,
                    }).DistinctBy(k => k.Landcode).ToList();
                }
            });
        }

        /// <summary>
        /// Guests of the current park; an empty array sets an empty cache without a query.
        /// </summary>
        public void InitGuests(string[] guestIds, bool onlyIds)
        {
            if (guestIds.Length == 0)
            {
                _klanten = new List<Klant>();
                return;
            }

            ExecuteInUnitOfWork(u =>
            {
                var parkid = parkId();
                if (!onlyIds)
                {
                    // Full mode uses FindWhere without includes, so these guests carry all columns
                    // but no preloaded related data.
                    _klanten = u.Klant.FindWhere(a => a.ParkID == parkid && guestIds.Contains(a.ExternID)).ToList();
                    //Only include all at the start, as this data is likely still needed later
                }
                else
                {
                    _klanten = u.Klant.AsNoTracking()
                    .Where(a => a.ParkID == parkid && guestIds.Contains(a.ExternID))
                    .Select(a => new
                    {
                        a.ID,
                        a.ExternID,
                    }).Future()
                    .Select(a => new Klant()
                    {
                        ID = a.ID,
                        ExternID = a.ExternID,
                    }).ToList();
                }
            });
        }

        /// <summary>
        /// Loads every language with no filter, so there is no empty-input shortcut.
        /// </summary>
        public void InitLanguages(bool onlyIds)
        {
            ExecuteInUnitOfWork(u =>
            {
                var parkid = parkId();
                if (!onlyIds)
                {
                    // Even the full mode uses AsNoTracking, giving untracked Taal objects with all
                    // columns.
                    _talen = u.Taal.AsNoTracking().ToList();
                    //Only include all at the start, as this data is likely still needed later
                }
                else
                {
                    _talen = u.Taal.AsNoTracking()
                    .Select(a => new
                    {
                        a.Omschrijving,
                        a.ID,
                    }).Future()
                    .Select(a => new Taal()
                    {
                        Omschrijving = a.Omschrijving,
                        ID = a.ID,
                    }).ToList();
                }
            });
        }

        /// <summary>
        /// Unlike most Init methods, there is no empty-array shortcut: an empty ids still runs a
        /// query, which matches nothing and leaves an empty cache.
        /// </summary>
        public void InitReservationGroups(string[] ids, bool onlyIds)
        {
            ExecuteInUnitOfWork(u =>
            {
                var parkid = parkId();
                if (!onlyIds)
                {
                    // Full mode also loads Omschrijvingen for this park's groups.
                    _reservationgroups = u.ReserveringGroep.IncludeOptimized(g => g.Omschrijvingen).Where(a => a.ParkID == parkid && ids.Contains(a.ExternID)).ToList();
                    //Only include all at the start, as this data is likely still needed later
                }
                else
                {
                    _reservationgroups = u.ReserveringGroep.FindWhere(a => a.ParkID == parkid && ids.Contains(a.ExternID))
                    .AsNoTracking()
                    .Select(a => new
                    {
                        a.ID,
                        a.ExternID,
                    }).Future()
                    .Select(a => new ReserveringGroep()
                    {
                        ID = a.ID,
                        ExternID = a.ExternID,
                    }).ToList();
                }
            });
        }

        /// <summary>
        /// Booking prices are keyed by a nullable integer ExternID. Both modes drop rows where it
        /// is null, so every cached entry has a value, and an empty array sets an empty cache
        /// without a query.
        /// </summary>
        public void InitBookingPrice(int[] bookingPriceIds, bool onlyIds)
        {
            if (bookingPriceIds.Length == 0)
            {
                _bookingPrices = new List<BookingPrice>();
                return;
            }

            ExecuteInUnitOfWork(u =>
            {
                var parkid = parkId();
                if (!onlyIds)
                {
                    _bookingPrices = u.BookingPrice.FindWhere(a => a.ParkID == parkid && a.ExternID != null && bookingPriceIds.Contains(a.ExternID.Value)).ToList();
                    //Only include all at the start, as this data is likely still needed later
                }
                else
                {
                    _bookingPrices = u.BookingPrice.AsNoTracking()
                    .Where(a => a.ParkID == parkid && a.ExternID != null && bookingPriceIds.Contains(a.ExternID.Value))
                    .Select(a => new
                    {
                        a.ID,
                        a.ExternID,
                    }).Future()
                    .Select(a => new BookingPrice()
                    {
                        ID = a.ID,
                        ExternID = a.ExternID,
                    }).ToList();
                }
            });
        }

        /// <summary>
        /// Features are filtered by external ID only, across all parks, matching
        /// GetOrCreateFeature; full mode adds KenmerkOmschrijving.
        /// </summary>
        public void InitFeatures(string[] featureIds, bool onlyIds)
        {
            if (featureIds.Length == 0)
            {
                _kenmerken = new List<Kenmerk>();
                return;
            }

            ExecuteInUnitOfWork(u =>
            {
                var parkid = parkId();
                if (!onlyIds)
                {
                    _kenmerken = u.Kenmerk.IncludeOptimized(r => r.KenmerkOmschrijving).Where(a => featureIds.Contains(a.ExternID)).ToList();
                    //Only include all at the start, as this data is likely still needed later
                }
                else
                {
                    _kenmerken = u.Kenmerk.AsNoTracking()
                    .Where(a => featureIds.Contains(a.ExternID))
                    .Select(a => new
                    {
                        a.ID,
                        a.ExternID,
                    }).Future()
                    .Select(a => new Kenmerk()
                    {
                        ID = a.ID,
                        ExternID = a.ExternID,
                    }).ToList();
                }
            });
        }

        /// <summary>
        /// Rateplans of the current park; full mode adds RateplanLand, and an empty array skips the
        /// database.
        /// </summary>
        public void InitRateplans(string[] rateplanIds, bool onlyIds)
        {
            if (rateplanIds.Length == 0)
            {
                _rateplans = new List<Rateplan>();
                return;
            }

            ExecuteInUnitOfWork(u =>
            {
                var parkid = parkId();
                if (!onlyIds)
                {
                    _rateplans = u.Rateplan.
                    IncludeOptimized(r => r.RateplanLand).
                    Where(a => a.ParkID == parkid && rateplanIds.Contains(a.ExternID)).ToList();
                    //Only include all at the start, as this data is likely still needed later
                }
                else
                {
                    _rateplans = u.Rateplan.AsNoTracking()
                    .Where(a => a.ParkID == parkid && rateplanIds.Contains(a.ExternID))
                    .Select(a => new
                    {
                        a.ID,
                        a.ExternID,
                    }).Future()
                    .Select(a => new Rateplan()
                    {
                        ID = a.ID,
                        ExternID = a.ExternID,
                    }).ToList();
                }
            });
        }

        /// <summary>
        /// Reservations of the current park; full mode adds ReserveringRegel, and an empty array
        /// sets an empty cache without a query.
        /// </summary>
        public void InitReservations(string[] reservationIds, bool onlyIds)
        {
            if (reservationIds.Length == 0)
            {
                _reserveringen = new List<Reservering>();
                return;
            }

            ExecuteInUnitOfWork(u =>
            {
                var parkid = parkId();
                if (!onlyIds)
                {
                    _reserveringen = u.Reservering.IncludeOptimized(r => r.ReserveringRegel)
                    .Where(a => a.ParkID == parkid && reservationIds.Contains(a.ExternID)).ToList();
                    //Only include all at the start, as this data is likely still needed later
                }
                else
                {
                    _reserveringen = u.Reservering.AsNoTracking().Where(a => a.ParkID == parkid && reservationIds.Contains(a.ExternID))
                    .Select(a => new
                    {
                        a.ID,
                        a.ExternID,
                    }).Future()
                    .Select(a => new Reservering()
                    {
                        ID = a.ID,
                        ExternID = a.ExternID,
                    }).ToList();
                }
            });
        }

        /// <summary>
        /// Disposes the container handed to the constructor, not only the per-call child
        /// containers, so that container cannot be used after this call.
        /// </summary>
        public void Dispose()
        {
            _container?.Dispose();
        }

        /// <summary>
        /// Bypasses the guest cache and needs no Init. It queries guests by Openid directly, across
        /// all parks, and ToList runs before the unit of work is disposed.
        /// </summary>
        public List<Klant> GetGuestsByOpenId(string[] id)
        {
            return ExecuteInUnitOfWork(u => u.Klant.FindWhere(k => id.Contains(k.Openid)).ToList());
        }

        /// <summary>
        /// Same three stages as the string-keyed methods, but with integer IDs. Example: ids {10,
        /// 11} with 10 cached and 11 unknown. The first Except gives {11}, the query finds nothing
        /// for this park, and a BookingPrice with ExternID 11 and arrival and departure dates set
        /// to now is inserted; the result holds 10 then 11. InitBookingPrice must run first.
        /// </summary>
        public List<BookingPrice> GetOrCreateBookingPrices(int[] ids)
        {
            if (!ids.Any())
            {
                return new List<BookingPrice>();
            }

            var bookingTable = GetBookingPrice(ids);
            var missingIds = ids.Except(bookingTable.Select(b => b.ExternID.Value)).ToList();

            if (missingIds.Any())
            {
                //Something is missing
                //Get or create the missing
                ExecuteInUnitOfWork(u =>
                {
                    var parkid = parkId();
                    // Found booking prices are loaded without includes and limited to the current
                    // park.
                    var existingIdTable = u.BookingPrice.
                    FindWhere(a => a.ParkID == parkid && missingIds.Contains(a.ExternID.Value)).
                    ToList();

                    _bookingPrices.AddRange(existingIdTable);
                    bookingTable.AddRange(existingIdTable);
                    missingIds = ids.Except(bookingTable.Select(b => b.ExternID.Value)).ToList();

                    var missing = new List<BookingPrice>();
                    foreach (var id in missingIds)
                    {
                        var rplan = new BookingPrice()
                        {
                            ParkID = parkid,
                            ExternID = id,
                            ArrivalDate = DateTime.Now,
                            DepartureDate = DateTime.Now
                        };

                        bookingTable.Add(rplan);
                        missing.Add(rplan);
                        _bookingPrices.Add(rplan);
                    }

                    u.BookingPrice.InsertAll(missing);
                    u.Commit();
                });
            }
            return bookingTable;
        }
    }
}
