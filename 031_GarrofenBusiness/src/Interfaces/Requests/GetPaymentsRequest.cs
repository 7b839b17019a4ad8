/*
 * Messaging request for the payments of one booking, plus the reply shapes used for payments and
 * tickets. Property names are lowercase to match the wire fields, so a serializer can map them by
 * name; money is decimal and timestamps are long integers. The list wrappers and Ticket fill
 * defaults in their constructors, so freshly built objects have no null collections.
 */
using System.Collections.Generic;
using Garrofen.Messaging.Interfaces;


namespace Garrofen.Business.Interfaces.Requests
{
    public class GetPaymentsRequest : IRespondWith<PaymentsResponse>
    {
        public string BookingId { get; set; }
    }

    public class PaymentsResponse
    {
        public string status { get; set; }
        public PaymentList data { get; set; }

    }

    public class PaymentList
    {
        /// <summary>
        /// Starts with an empty list, so code can enumerate payments on a fresh object without a
        /// null check.
        /// </summary>
        public PaymentList()
        {
            this.payments = new List<Payment>();
        }

        public List<Payment> payments { get; set; }
    }

    public class TicketResponse
    {
        public string status { get; set; }
        public TicketList data { get; set; }

    }

    public class TicketList
    {
        public TicketList()
        {
            this.tickets = new List<Ticket>();
        }

        public List<Ticket> tickets { get; set; }
    }

    public class Ticket
    {
        /// <summary>
        /// Defaults are empty strings, a zero timestamp, a zeroed Stats and an empty product list,
        /// so an unset ticket has no nulls.
        /// </summary>
        public Ticket()
        {
            this.id = string.Empty;
            this.name = string.Empty;
            this.timestamp = 0;
            this.stats = new Stats();
            this.products = new List<Product>();
        }

        public string id { get; set; }
        public string name { get; set; }
        public long timestamp { get; set; }
        public Stats stats { get; set; }
        public List<Product> products { get; set; }
    }

    public class Payment
    {
        public string id { get; set; }
        public long timestamp { get; set; }
        public string method { get; set; }
        public decimal amount { get; set; }
    }

    public class Product
    {
        public int order { get; set; }
        public string name { get; set; }
        public string description { get; set; }
        public decimal price { get; set; }
        public decimal amount { get; set; }
        public decimal vat { get; set; }
    }

    public class Stats
    {
        public decimal subtotal { get; set; }
        public decimal discount { get; set; }
        public decimal cashout { get; set; }
        public decimal service { get; set; }
        public decimal tax { get; set; }
        public decimal paid { get; set; }
        public decimal total { get; set; }
    }
}
