/*
 * Request and response DTOs that send a CustomerViewModel to be saved and return a
 * CustomerViewModel as Result, the same shape that GetCustomers lists.
 */
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Planbord.Reserveringen", "Planbord.Reserveringen.Wijzigen")]
    [Route("/UpdateCustomer")]
    [Authenticate]
    [OpenDatabase]
    public class UpdateCustomer : IReturn<UpdateCustomerResponse>
    {
        public CustomerViewModel Customer { get; set; }
    }

    public class UpdateCustomerResponse
    {
        public CustomerViewModel Result { get; set; }
        public ResponseStatus ResponseStatus { get; set; }
    }
}
