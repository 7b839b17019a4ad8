/*
 * Dataless IRequest with an empty constructor; only its type distinguishes it.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class OptimizeDatabase : IRequest
    {
        public OptimizeDatabase()
        {            
        }

    }
}
