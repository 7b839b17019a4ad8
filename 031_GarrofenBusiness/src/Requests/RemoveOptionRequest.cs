/*
 * Query answered with a TaskResult, carrying the Taak it concerns; Task is null until set.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class RemoveOptionRequest : IRespondWith<TaskResult>
    {
        public Taak Task { get; set; }
    }
}
