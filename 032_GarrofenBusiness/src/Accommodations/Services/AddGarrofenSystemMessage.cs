/*
 * Appends a system message to the one system-type message thread kept for a business type and
 * object, and creates that thread in memory if the lookup finds none. The async and sync methods
 * follow the same steps. Each finds the thread, builds a message whose text carries the enum name
 * and the extra info, links the message to the thread and registers both with the unit of work.
 * Neither method saves, so nothing is persisted until the unit of work is committed elsewhere.
 */
using Garrofen.Business.Interfaces.Accommodations.Services;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Accommodations.Services
{
    class AddGarrofenSystemMessage : IAddGarrofenSystemMessage
    {
        /// <summary>
        /// Shared unit of work; every lookup and registration in both methods goes through it.
        /// </summary>
        private IUnitOfWork _unitOfWork;

        public AddGarrofenSystemMessage(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public async Task AddMessageAsync(int? userId, BusinessType businesstype, int objectId, GarrofenSystemMessage message, string extraInfo)
        {
            // Matches on business type, object id and System thread type; if several threads
            // match, only the first one returned is used.
            GarrofenMessageThread thread = await _unitOfWork.GarrofenMessageThread.FindWhere(
                b => b.BusinessType == businesstype &&
                b.ObjectID == objectId &&
                b.GarrofenMessageThreadType == GarrofenMessageThreadType.System)
                .FirstOrDefaultAsync();

            if (thread == null)
            {
                // A new thread takes the user id of the first caller, and later messages reuse
                // this thread whatever their own user id.
                thread = new GarrofenMessageThread
                {
                    ObjectID = objectId,
                    UserID = userId, 
                    GarrofenMessageThreadType = GarrofenMessageThreadType.System,
                    BusinessType = businesstype
                };
            }

            // Example: a message value named Foo with extraInfo "abc" gives
            // "[GarrofenSystemMessage_Foo]|abc"; a null extraInfo leaves nothing after the pipe.
            var threadMessage = new GarrofenMessage
            {
                GarrofenMessageThread = thread,
                UserID = userId,
                CreatedOn = DateTime.UtcNow,
                Message = $"[GarrofenSystemMessage_{message}]|{extraInfo}"
            };

            // The message is linked both by its navigation property and through the thread's
            // collection, and then both entities are handed to the unit of work.
            thread.ThreadMessages.Add(threadMessage);
            _unitOfWork.GarrofenMessageThread.Update(thread);
            _unitOfWork.GarrofenMessage.Add(threadMessage);
        }

        /// <summary>
        /// Synchronous twin of AddMessageAsync; it builds the same message text by concatenation
        /// instead of interpolation.
        /// </summary>
        public void AddMessage(int? userId, BusinessType businesstype, int objectId, GarrofenSystemMessage message, string extraInfo)
        {
            GarrofenMessageThread thread = _unitOfWork.GarrofenMessageThread.FindWhere(
                b => b.BusinessType == businesstype &&
                b.ObjectID == objectId &&
                b.GarrofenMessageThreadType == GarrofenMessageThreadType.System)
                .FirstOrDefault();

            if (thread == null)
            {
                thread = new GarrofenMessageThread
                {
                    ObjectID = objectId,
                    UserID = userId,
                    GarrofenMessageThreadType = GarrofenMessageThreadType.System,
                    BusinessType = businesstype
                };
            }

            var threadMessage = new GarrofenMessage
            {
                GarrofenMessageThread = thread,
                UserID = userId,
                CreatedOn = DateTime.UtcNow,
                Message = $"[GarrofenSystemMessage_" + message.ToString() + "]|" + extraInfo
            };

            thread.ThreadMessages.Add(threadMessage);
            _unitOfWork.GarrofenMessageThread.Update(thread);
            _unitOfWork.GarrofenMessage.Add(threadMessage);
        }
    }
}
