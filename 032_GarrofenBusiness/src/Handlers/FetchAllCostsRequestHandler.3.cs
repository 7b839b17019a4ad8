/*
 * Loads ExtraKosten rows from the database context for a FetchAllCostsRequest. With neither change
 * list set it returns every row. Otherwise each list holds pipe-separated strings, and the
 * matching rows of both lists are joined into one result.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces;
using Garrofen.Models;
using Garrofen.Services.DbModel;
using static Garrofen.Shared.Extensions;
using Microsoft.WindowsAzure.Storage.Blob;
using ServiceStack;
using ServiceStack.Text;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers {
    public partial class FetchAllCostsRequestHandler
        : IHandleAsync<FetchAllCostsRequest, List<ExtraKosten>>, IHandle<FetchAllCostsRequest, List<ExtraKosten>> {

        public async Task<List<ExtraKosten>> HandleAsync(FetchAllCostsRequest message) {
            // Both lists null means no filter applies.
            if (message.ChangedCosts == null && message.ChangedAccomodations == null) {
                return DatabaseManager.Db.Context.ExtraKosten.ToList();
            }
            else {
                var kosten = new List<ExtraKosten>();

                if (message.ChangedCosts != null) {
                    var changedKosten = new DateTime();
                    var ids = new List<int>();

                    foreach (var change in message.ChangedCosts) {
                        var parts = change.Split('|');
                        // Entries read "date|id" and each pass overwrites the date, so
                        // "d1|5","d2|7" gives threshold d2 and IDs {5,7}.
                        changedKosten = DateTime.Parse(parts[0]);
                        ids.Add(Convert.ToInt32(parts[1]));
                    }
                    // The date filter runs in the query and the ID filter runs in memory; an empty
                    // list keeps DateTime.MinValue with no IDs, so nothing matches.
                    kosten = DatabaseManager.Db.Context.ExtraKosten.Where(k => k.DateUpdated >= changedKosten).ToList();
                    kosten = kosten.Where(k => ids.Contains(k.ID)).ToList();
                }

                if (message.ChangedAccomodations != null) {
                    var changedAcc = new DateTime();

                    foreach (var change in message.ChangedAccomodations) {
                        var parts = change.Split('|');
                        // Only the last entry's date is used; an empty list keeps MinValue, so
                        // every row is added.
                        changedAcc = DateTime.Parse(parts[0]);
                    }

                    kosten.AddRange(DatabaseManager.Db.Context.ExtraKosten.Where(k => k.DateUpdated >= changedAcc).ToList());
                }

                return kosten;
            }
        }
    }
}
