/*
 * Stamps a customer with a fresh Guid and a UTC deletion time, passes it to the customer
 * repository's Delete and commits.
 */
using System;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers
{
    public class DeleteCustomerHandler : IHandle<DeleteCustomerRequest, bool>
    {
        private readonly IUnitOfWork _UnitOfWork;

        public DeleteCustomerHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
        }

        public bool Handle(DeleteCustomerRequest message)
        {
            message.Customer.Guid      = Guid.NewGuid();
            message.Customer.IsDeleted = DateTime.UtcNow;
            
            _UnitOfWork.Klant.Delete(message.Customer);
            _UnitOfWork.Commit();
            // The result is always true; a failing Delete or Commit surfaces as an exception.
            return true;
        }
    }
}
