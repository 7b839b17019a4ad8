/*
 * Three authenticated ServiceStack requests that all answer with GetCustomersResponse.
 * GetCustomers selects customers changed since a date, optionally narrowed to those on invoices
 * after a given number, by POST or GET. GetCustomersByIds fetches customers by an id array taken
 * from the path. GetCustomerByAccessToken has no fields, so the request itself passes no input.
 */
using ServiceStack;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto.Services.Bookkeeping
{
    [DataContract]
    [Authenticate]
    [Api("Methods to implement a connection with Bookkeeping software.")]
    [Route("/Bookkeeping/GetCustomers", "Post", Summary = "Gets a list of customers that are changed since given date.")]
    [Route("/Bookkeeping/GetCustomers/{ChangedSince}", "Get", Summary = "Gets a list of customers that are changed since given date.")]
    [Route("/Bookkeeping/GetCustomers/{ChangedSince}{FromInvoiceNumber}", "Get", Summary = "Gets a list of customers that are changed since given date and are on new invoices.")]
    public class GetCustomers : IReturn<GetCustomersResponse>
    {
        /// <summary>
        /// Non-nullable, so an omitted value binds DateTime.MinValue, which lies before the stated
        /// lower bound.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "date", Description = "Can not be earlier than 1 Jan of the previous year.", IsRequired = true)]
        public DateTime ChangedSince { get; set; }
        /// <summary>
        /// Not marked required, and as an int it defaults to 0 when omitted.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "integer", Description = "Only get customers that are on new invoices after this number.")]
        public int FromInvoiceNumber { get; set; }
    }

    [DataContract]
    [Authenticate]
    [Api("Methods to implement a connection with Bookkeeping software.")]
    [Route("/Bookkeeping/GetCustomerByIds/{Ids}", "Get", Summary = "Gets a customer by Id.")]
    public class GetCustomersByIds : IReturn<GetCustomersResponse>
    {
        /// <summary>
        /// Filled from the {Ids} segment of the GET route.
        /// </summary>
        [DataMember]
        [ApiMember(Description = "Get customers by a list of id's")]
        public int[] Ids { get; set; }
    }

    [DataContract]
    [Authenticate]
    [Api("Get active user details by current accessToken")]
    [Route("/GetCustomerByAccessToken/", "Get", Summary = "Gets a customer by accessToken.")]
    public class GetCustomerByAccessToken : IReturn<GetCustomersResponse>
    {
    }

    /// <summary>
    /// Shared reply for all three requests above, carrying the matching customers as a list.
    /// </summary>
    [DataContract]
    public class GetCustomersResponse
    {
        [DataMember]
        public List<Customer> Result { get; set; }
    }
}
