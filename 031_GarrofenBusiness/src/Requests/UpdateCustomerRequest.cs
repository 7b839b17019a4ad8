/*
 * Carries a Klant entity plus two Customer models and declares Klant as its reply type.
 */
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;

namespace Garrofen.Business.Requests
{
    public class UpdateCustomerRequest : IRespondWith<Klant>
    {
        public Klant Customer { get; set; }
        public Customer CustomerModel { get; set; }
        public Customer CustomerModelForPlatform { get; set; }
    }
}
