/*
 * Declares reading and changing message threads and their messages. Threads can be listed by
 * business type and thread type, paged by take and skip with an archived filter, or fetched by
 * business type and object id. Most operations are asynchronous, but creating a thread and
 * updating a message are synchronous.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Data.Models;

namespace Garrofen.Business.Messaging.Services
{
    public interface IGarrofenMessageService
    {
        Task<List<GarrofenMessageThread>> ReadActiveMessageThreadsList(BusinessType? businessType, GarrofenMessageThreadType threadType);
        Task<List<GarrofenMessageThreadListView>> ReadMessageThreadsList(bool archived, int take, int skip);
        Task<List<GarrofenMessageThread>> ReadMessageThreads(BusinessType? businessType, int? objectId);
        Task<GarrofenMessageThread> ReadMessageThread(int threadId, bool setReadByCustomer = false, bool setReadByCompany = false);
		Task<GarrofenMessageThread> ArchiveMessageThread(int threadId, bool archived);
		GarrofenMessageThread CreateNewMessageThread(GarrofenMessageThread garrofenMessageThread);
		Task<GarrofenMessageThread> UpdateMessageThread(GarrofenMessageThread garrofenMessageThread);
		Task<GarrofenMessageThread> AddMessageToThread(int threadId, GarrofenMessage garrofenMessage);
		GarrofenMessage UpdateMessage(GarrofenMessage garrofenMessage);

		/// <summary>
		/// Addresses the thread by business type and object id rather than by thread id.
		/// </summary>
		Task<GarrofenMessageThread> AddSystemMessageToThread(BusinessType businessType, int objectId, GarrofenMessage garrofenMessage);
	}
}
