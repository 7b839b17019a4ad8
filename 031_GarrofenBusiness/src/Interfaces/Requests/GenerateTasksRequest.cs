/*
 * Holds a nullable task id and a SaveTasks flag, with List<Taak> as result type.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GenerateTasksRequest : IRespondWith<List<Taak>>
    {
        public GenerateTasksRequest(int? taskId)
        {
            this.TaskId = taskId;
            // SaveTasks starts true, not bool's false default; an object initializer runs after
            // this and can still set it false.
            this.SaveTasks = true;
        }

        public int? TaskId { get; set; }
        public bool SaveTasks { get; set; }
    }
}
