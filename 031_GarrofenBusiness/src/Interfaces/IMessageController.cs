/*
 * Declares message delivery addressed by database id, server and command type, in one synchronous
 * form and two asynchronous forms.
 */
using System;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
	public interface IMessageController
	{
		void DeliverMessage(string databaseId, string server, string commandType, int updateId);

		Task DeliverMessageAsync(string databaseId, string server, string commandType, int updateId);

		/// <summary>
		/// Batch overload taking an array of update ids; initialDelay is optional and defaults to
		/// null.
		/// </summary>
		Task DeliverMessageAsync(string databaseId, string server, string commandType, int[] updateIds, TimeSpan? initialDelay = null);
	}
}
