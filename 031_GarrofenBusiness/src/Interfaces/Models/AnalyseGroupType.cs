/*
 * Lists eight groups, from Customers (0, the default) to Payments (7).
 */
namespace Garrofen.Business.Interfaces.Models
{
    public enum AnalyseGroupType
    {
        Customers, 
        Reservations, 
        Invoices, 
        Accommodations, 
        Costs, 
        Tasks,
        Owners,
        Payments
    }
}
