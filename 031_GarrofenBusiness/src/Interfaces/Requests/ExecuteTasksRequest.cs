/*
 * Holds one nullable task id under IRequest.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class ExecuteTasksRequest : IRequest
    {
        /// <summary>
        /// The only constructor needs taskId, though null is accepted.
        /// </summary>
        public ExecuteTasksRequest(int? taskId)
        {
            TaskId = taskId;
        }

        public int? TaskId { get; set; }
    }
}
