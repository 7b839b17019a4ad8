/*
 * Outcome of an operation: a success switch and a message.
 */
namespace Garrofen.Business.Interfaces.Helpers
{

    public class TaskResult
    {
        public string Message { get; set; }
        public bool success { get; set; }
    }
}
