/*
 * Paged, searchable customer queries and the customer shapes shared by other requests.
 * GetCustomers and GetGuestOrOwners take the same paging, sorting, grouping and filter fields, and
 * GetGuestOrOwners adds an optional CustomerType. Both return GetCustomersResponse, which holds
 * the page of rows, an optional total and the group counts. CustomerViewModel, CountryViewModel,
 * LanguageViewModel and SortDefinition are reused by UpdateCustomer, GetCountries, GetLanguages
 * and GetReservations.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Models;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [Route("/GetCustomers")]
    [Authenticate]
    [OpenDatabase]
    public class GetCustomers : IReturn<GetCustomersResponse>
    {
        /// <summary>
        /// Asks for TotalCount to be filled in. TotalCount is nullable in the response to match
        /// this flag.
        /// </summary>
        public bool RequireTotalCount { get; set; }
        public string SearchTerm { get; set; }
        /// <summary>
        /// Skip and Take are nullable, so a request can leave out paging. For example, Skip 40 with
        /// Take 20 asks for rows 41 to 60 of the sorted set.
        /// </summary>
        public int? Skip { get; set; }
        public int? Take { get; set; }
        public IEnumerable<SortDefinition> SortDefinitions { get; set; }
        public IEnumerable<GroupBy> GroupBys { get; set; }

        /// <summary>
        /// Declared as List&lt;object&gt;, so this DTO does not fix the shape of the filter. The
        /// service reads it.
        /// </summary>
        public List<object> FilterValue { get; set; }
    }

    [Route("/GetGuestOrOwners")]
    [Authenticate]
    [OpenDatabase]
    public class GetGuestOrOwners : IReturn<GetCustomersResponse>
    {
        public bool RequireTotalCount { get; set; }
        public string SearchTerm { get; set; }
        public int? Skip { get; set; }
        public int? Take { get; set; }
        public IEnumerable<SortDefinition> SortDefinitions { get; set; }
        public IEnumerable<GroupBy> GroupBys { get; set; }
        public List<object> FilterValue { get; set; }

        /// <summary>
        /// The only member GetGuestOrOwners adds to the GetCustomers fields. It is nullable, so it
        /// can be left out.
        /// </summary>
        public CustomerType? CustomerType { get; set; }
    }

	public class GetCustomersResponse
	{
		public IEnumerable<CustomerViewModel> Result { get; set; }

		public int? TotalCount { get; set; }

		public ResponseStatus ResponseStatus { get; set; }

        /// <summary>
        /// Holds one GroupByCount for each grouping requested in GroupBys.
        /// </summary>
        public List<GroupByCount> GroupBys { get; set; }
    }

    /// <summary>
    /// Customer shape used in query results and as both the input and the Result of UpdateCustomer.
    /// Name sits beside the separate name parts, and Address beside Street, HouseNumber and
    /// HouseNumberSuffix, so a client can read either form.
    /// </summary>
    public class CustomerViewModel
    {
        public int? Id { get; set; }
        public string Code { get; set; }
        public CustomerType Type { get; set; }
        public string Name { get; set; }
        public string CompanyName { get; set; }
        public string Salutation { get; set; }
        public string FirstName { get; set; }
        public string MiddleName { get; set; }
        public string LastName { get; set; }
        public string Address { get; set; }
        public string Street { get; set; }
        public string HouseNumber { get; set; }
        public string HouseNumberSuffix { get; set; }
        public string PostalCode { get; set; }
        public string City { get; set; }
        public CountryViewModel Country { get; set; }
        public LanguageViewModel Language { get; set; }
        public string EmailAddress { get; set; }
        public string PhoneNumber { get; set; }
        public string MobilePhoneNumber { get; set; }
        public string Iban { get; set; }
        public string Alert { get; set; }
        public bool EmailVerified { get; set; }
        /// <summary>
        /// The accommodations linked to this customer, as AccommodationViewModel records.
        /// </summary>
        public IEnumerable<AccommodationViewModel> Accommodation { get; set; }
    }

    public class ConnectedOwnerViewModel
    {
        public int OwnerId { get; set; }
        public int ConnectedOwnerID { get; set; }
        public string Email { get; set; }
        public string Name { get; set; }
    }

    public class CountryViewModel
    {
        public int Id { get; set; }
        public string Name { get; set; }
        public string Code { get; set; }
    }

    public class LanguageViewModel
    {
        public int Id { get; set; }
        public string Name { get; set; }
        public string Code { get; set; }
    }

    /// <summary>
    /// One sort key: a field name as a string paired with a SortDirection. The query requests take
    /// a sequence of these.
    /// </summary>
    public class SortDefinition
    {
        public string SortFieldName { get; set; }
        public SortDirection SortDirection { get; set; }
    }
}
