/*
 * Sets the mailing flag on every customer record whose email equals the request's email, so
 * several records sharing that address are all changed. A blank or whitespace email returns false
 * without touching data.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers.API
{
    public class UpdateCustomerMailingHandler : IHandleAsync<UpdateCustomerMailing, bool>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        public UpdateCustomerMailingHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<bool> Handle(UpdateCustomerMailing message)
        {
            if (string.IsNullOrWhiteSpace(message.Email))
                return false;

            // If no customer matches, the list is empty, nothing is changed, and the method still
            // returns true.
            var customers = await _UnitOfWork.Klant.FindWhere(k => k.Email == message.Email).ToListAsync();

            customers.ForEach(k => k.Mailen = message.CanMail);

            // The changed records are passed to the repository's UpdateAllAsync. This handler
            // makes no separate commit call.
            await _UnitOfWork.Klant.UpdateAllAsync(customers);

            return true;
        }
    }
}
