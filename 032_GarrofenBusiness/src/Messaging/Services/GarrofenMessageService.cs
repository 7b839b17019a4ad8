/*
 * Provides the business operations for message threads and their messages on top of a shared unit
 * of work, which supplies the repositories for threads, messages, reservations, users and
 * customers. Single-thread methods load or create a thread, change its messages or read and
 * archive state, and hand it to the matching repository. None of them calls a save, so committing
 * the changes is left to the caller. The list method pages threads, gathers the ids its rows refer
 * to, loads those reservations, users and customers with one query each, and builds display rows
 * from the lookups.
 */
using Garrofen.Business.Messaging;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Linq.Expressions;
using System.Threading.Tasks;

namespace Garrofen.Business.Messaging.Services
{
    /// <summary>
    /// Implements IGarrofenMessageService; every method works through the injected unit of work.
    /// </summary>
    internal class GarrofenMessageService : IGarrofenMessageService
    {
        /// <summary>
        /// Shared by all methods, so changes from several calls land in the same unit of work.
        /// </summary>
        private readonly IUnitOfWorkCore _unitOfWork;

        public GarrofenMessageService(IUnitOfWorkCore unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        /// <summary>
        /// The thread is looked up with its messages; the new message is appended and IsRead is
        /// cleared so the thread shows as unread.
        /// </summary>
        public async Task<GarrofenMessageThread> AddMessageToThread(int threadId, GarrofenMessage garrofenMessage)
        {
            var thread = await _unitOfWork.GarrofenMessageThread.FindAll().Include(t => t.ThreadMessages).Where(t => t.ID == threadId).FirstOrDefaultAsync();

            thread.ThreadMessages.Add(garrofenMessage);
            thread.IsRead = false;

            _unitOfWork.GarrofenMessage.Update(garrofenMessage);
            _unitOfWork.GarrofenMessageThread.Update(thread);

            return thread;
        }

        /// <summary>
        /// Archiving stamps ArchivedOn with the current UTC time and unarchiving clears it; the
        /// list method treats a non-null ArchivedOn as archived.
        /// </summary>
        public async Task<GarrofenMessageThread> ArchiveMessageThread(int threadId, bool archived)
        {
            var thread = await _unitOfWork.GarrofenMessageThread.FindWhere(t => t.ID == threadId).FirstOrDefaultAsync();

            if (archived)
                thread.ArchivedOn = System.DateTime.UtcNow;
            else
                thread.ArchivedOn = null;
            return thread;
        }

        /// <summary>
        /// The thread is passed to Add as it is and the same instance is returned.
        /// </summary>
        public GarrofenMessageThread CreateNewMessageThread(GarrofenMessageThread garrofenMessageThread)
        {
            _unitOfWork.GarrofenMessageThread.Add(garrofenMessageThread);
            return garrofenMessageThread;
        }

        /// <summary>
        /// Despite its name this also writes read state: IsRead always becomes setReadByCompany, so
        /// a call with the defaults marks the thread unread.
        /// </summary>
        public async Task<GarrofenMessageThread> ReadMessageThread(int threadId, bool setReadByCustomer = false, bool setReadByCompany = false)
        {
            // Messages are included because the customer read marker is computed from their IDs.
            var thread = await _unitOfWork.GarrofenMessageThread.FindAll().Include(t => t.ThreadMessages).Where(t => t.ID == threadId).FirstOrDefaultAsync();
            if (thread == null)
                return null;

            thread.IsRead = setReadByCompany;

            // The marker only moves forward: with messages 4, 7 and 9 and LastReadByCustomer 7 it
            // becomes 9, while a stored 9 stays 9. Max needs at least one message, and it is only
            // evaluated when setReadByCustomer is true.
            if (setReadByCustomer && thread.LastReadByCustomer.GetValueOrDefault() < thread.ThreadMessages.Max(t => t.ID))
                thread.LastReadByCustomer = thread.ThreadMessages.Max(t => t.ID);

            // Uses UpdateWithoutDateTime rather than the Update that the other methods call.
            _unitOfWork.GarrofenMessageThread.UpdateWithoutDateTime(thread);
            return thread;

        }

        public async Task<List<GarrofenMessageThreadListView>> ReadMessageThreadsList(bool archived, int take, int skip)
        {
            var testList = new List<GarrofenMessageThreadListView>();

            // Because && binds tighter than ||, the archived view returns every thread with
            // ArchivedOn set, with no further checks. The active view requires ArchivedOn null, at
            // least one message, a non-System type and ObjectID not 0. Rows are sorted by
            // DatumtijdLaatstGewijzigd, newest first, before paging, so skip 20 with take 10
            // returns rows 21 to 30.
            var threadList = await _unitOfWork.GarrofenMessageThread.FindAll().Where(t => archived && t.ArchivedOn != null || !archived && t.ArchivedOn == null && t.ThreadMessages.Any() && t.GarrofenMessageThreadType != Data.Models.GarrofenMessageThreadType.System && t.ObjectID != 0).OrderByDescending(t => t.DatumtijdLaatstGewijzigd).Select(t => new
            {
                t.ID,
                t.BusinessType,
                t.ArchivedOn,
                t.DatumtijdLaatstGewijzigd,
                t.CreatedOn,
                t.UserID,
                t.GarrofenMessageThreadType,
                t.ObjectID,
                t.IsRead,
                MessageCount = t.ThreadMessages.Count(),
                LastMessage = t.ThreadMessages.OrderByDescending(m => m.CreatedOn).FirstOrDefault()
            }).Skip(skip).Take(take).ToListAsync();

            // Only threads of business type Reserveringen contribute ids for the reservation
            // lookup.
            var reservationids = threadList.Where(t => t.BusinessType == Data.Models.BusinessType.Reserveringen && t.ObjectID != null).Select(t => t.ObjectID ?? 0).ToList();

            // User and customer ids come from each thread's newest message by CreatedOn, as
            // projected above.
            var userIds = threadList.Where(t => t.LastMessage?.UserID != null).Select(t => t.LastMessage.UserID.Value).ToList();

            var customerIds = threadList.Where(t => t.LastMessage?.CustomerID != null).Select(t => t.LastMessage.CustomerID.Value).ToList();

            // Each lookup runs as one query with Contains over the collected ids, keyed by ID for
            // the indexing in the loop below.
            var reservationDictionary = await _unitOfWork.Reservering.FindWhere(r => reservationids.Contains(r.ID)).Select(r => new { r.ID, r.Reserveringnummer, r.Aankomstdatum, r.Vertrekdatum, r.Contactpersoon }).ToDictionaryAsync(r => r.ID);

            var userDictionary = await _unitOfWork.Gebruiker.FindWhere(r => userIds.Contains(r.ID)).Select(r => new { r.ID, r.Naam }).ToDictionaryAsync(r => r.ID);

            var customerDictionary = await _unitOfWork.Klant.FindWhere(r => customerIds.Contains(r.ID)).Select(r => new { r.ID, r.Contactpersoon }).ToDictionaryAsync(r => r.ID);

            foreach (var t in threadList)
            {
                var m = new GarrofenMessageThreadListView
                {
                    BusinessType = t.BusinessType,
                    LastReactionBy = t.LastMessage?.CustomerID != null ? customerDictionary[t.LastMessage.CustomerID.Value].Contactpersoon : t.LastMessage?.UserID != null ? userDictionary[t.LastMessage.UserID.Value].Naam : "System",
                    LastChange = t.DatumtijdLaatstGewijzigd,
                    GarrofenMessageThreadType = t.GarrofenMessageThreadType,
                    MessageCount = t.MessageCount,
                    ObjectID = t.ObjectID,
                    IsRead = t.IsRead,
                    ID = t.ID,
                    Archived = t.ArchivedOn != null
                };

                // Only rows with a positive ObjectID get a subject. The three thread types read
                // the reservation dictionary keyed by ObjectID and format the date parts with the
                // short date pattern.
                if (m.ObjectID > 0)
                {
                    switch (t.GarrofenMessageThreadType)
                    {
                        case Data.Models.GarrofenMessageThreadType.Internal:
                            m.Subject = string.Format("Intern bij reservering {0} (van {1:d} tot {2:d})", reservationDictionary[m.ObjectID.Value].Reserveringnummer, reservationDictionary[m.ObjectID.Value].Aankomstdatum, reservationDictionary[m.ObjectID.Value].Vertrekdatum);
                            break;
                        case Data.Models.GarrofenMessageThreadType.Guest:
                            m.Subject = string.Format("Gast bij reservering {0} (van {1:d} tot {2:d})", reservationDictionary[m.ObjectID.Value].Reserveringnummer, reservationDictionary[m.ObjectID.Value].Aankomstdatum, reservationDictionary[m.ObjectID.Value].Vertrekdatum);
                            break;
                        case Data.Models.GarrofenMessageThreadType.Owner:
                            m.Subject = string.Format("Eigenaar bij reservering {0} (van {1:d} tot {2:d})", reservationDictionary[m.ObjectID.Value].Reserveringnummer, reservationDictionary[m.ObjectID.Value].Aankomstdatum, reservationDictionary[m.ObjectID.Value].Vertrekdatum);
                            break;
                        // Any other thread type gets an empty subject.
                        default:
                            m.Subject = "";
                            break;
                    }
                }

                testList.Add(m);
            }

            return testList;
        }

        /// <summary>
        /// Both filters are optional: with both null every thread is returned, each with its
        /// messages loaded.
        /// </summary>
        public async Task<List<GarrofenMessageThread>> ReadMessageThreads(BusinessType? businessType, int? objectId)
        {
            var query = _unitOfWork.GarrofenMessageThread.FindAll().Include(b => b.ThreadMessages).AsQueryable();

            if (businessType.HasValue)
                query = query.Where(t => t.BusinessType == businessType);

            if (objectId.HasValue)
                query = query.Where(t => t.ObjectID == objectId);

            return await query.ToListAsync();
        }

        /// <summary>
        /// Attaches the message to the message repository without loading it first.
        /// </summary>
        public GarrofenMessage UpdateMessage(GarrofenMessage garrofenMessage)
        {
            _unitOfWork.GarrofenMessage.Attach(garrofenMessage);
            return garrofenMessage;
        }

        /// <summary>
        /// Attaches the thread and then each message in its ThreadMessages collection, so the
        /// messages are registered alongside their thread.
        /// </summary>
        public async Task<GarrofenMessageThread> UpdateMessageThread(GarrofenMessageThread garrofenMessageThread)
        {
            _unitOfWork.GarrofenMessageThread.Attach(garrofenMessageThread);
            foreach (var m in garrofenMessageThread.ThreadMessages)
            {
                _unitOfWork.GarrofenMessage.Attach(m);
            }
            return garrofenMessageThread;
        }

        /// <summary>
        /// Keeps one System thread per business type and object id, creating it with subject
        /// "Systeem" on first use.
        /// </summary>
        public async Task<GarrofenMessageThread> AddSystemMessageToThread(BusinessType businessType, int objectId, GarrofenMessage garrofenMessage)
        {
            var thread = await _unitOfWork.GarrofenMessageThread.FindWhere(b => b.GarrofenMessageThreadType == Data.Models.GarrofenMessageThreadType.System && b.BusinessType == businessType && b.ObjectID == objectId).FirstOrDefaultAsync();

            if(thread==null)
            {
                thread = new GarrofenMessageThread
                {
                    BusinessType = businessType,
                    GarrofenMessageThreadType = Data.Models.GarrofenMessageThreadType.System,
                    ObjectID = objectId,
                    Subject = "Systeem"
                };
                _unitOfWork.GarrofenMessageThread.Add(thread);
            }

            // The message is linked both by foreign key and by navigation property, and it is also
            // added to the thread's collection.
            garrofenMessage.ThreadID = thread.ID;
            garrofenMessage.GarrofenMessageThread = thread;
            thread.ThreadMessages.Add(garrofenMessage);

            _unitOfWork.GarrofenMessage.Update(garrofenMessage);
            _unitOfWork.GarrofenMessageThread.Update(thread);

            return thread;
        }

        /// <summary>
        /// Returns only unarchived threads of the given type whose BusinessType equals the
        /// argument; the query's task is returned without awaiting it here.
        /// </summary>
        public Task<List<GarrofenMessageThread>> ReadActiveMessageThreadsList(BusinessType? businessType, GarrofenMessageThreadType threadType)
        {
            return _unitOfWork.GarrofenMessageThread.FindWhere(b => b.GarrofenMessageThreadType == threadType && b.BusinessType == businessType && b.ArchivedOn == null).ToListAsync();
        }
    }
}
