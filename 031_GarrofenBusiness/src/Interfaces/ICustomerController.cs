/*
 * Declares a disposable contract for customer (Klant) work: paged and grouped searches, fetches by
 * id or open id, create, update and delete, owner authentication and password changes,
 * verification, attachments and documents, and logging in as a connected owner. Updates accept
 * either the Klant entity or a Customer object.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Models;
using ServiceStack.Auth;

namespace Garrofen.Business.Interfaces
{
    public interface ICustomerController : IDisposable
    {
        /// <summary>
        /// Returns the customers, a nullable total count and group counts as one named tuple.
        /// requireTotalCount and searchTerm are required; paging, filtering, ordering, grouping and
        /// customer type are optional.
        /// </summary>
        Task<(IEnumerable<Klant> customers, int? totalCount, List<GroupByCount> groupByCounts)> GetCustomers(bool requireTotalCount,
            string searchTerm, List<object> filterTerm = null, int? skip = null, int? take = null, IEnumerable<OrderBy> orderBys = null, IEnumerable<GroupBy> groupBys = null, CustomerType? customerType = null);
        Klant FetchByID(int id);
        Task<Klant> FetchByIDAsync(int id);
        Task<Klant> FetchByOpenId(string openId);
        Task<bool> IsUserVerified(string bookzouser, string email, string openId, bool forceSendVerificationMail, string redirectUrl);
        bool VerifyUser(string verificationCode);
        /// <summary>
        /// UpdateCustomer is overloaded on Klant and Customer, and a third form takes a Customer
        /// for the platform, so the argument type chooses the path.
        /// </summary>
        Klant UpdateCustomer(Klant customer);
        Task<List<KlantView>> ProcessConnectedOwner(int ownerId, int connectedOwnerId, ProcessConnectedOwnerAction processConnectedOwnerAction);
        Task<Klant> UpdateCustomerAsync(Klant customer);
        Klant UpdateCustomerForPlatform(Customer customer);
        Klant UpdateCustomer(Customer customer);
        /// <summary>
        /// type defaults to default(KlantType) when left out.
        /// </summary>
        Klant CreateCustomer(KlantType type = default(KlantType));
        bool DeleteCustomer(Klant customer);
        /// <summary>
        /// The int id comes back as nullable through the Task.
        /// </summary>
        Task<int?> AuthenticateEigenaar(string username, string password);
        ChangePasswordResult ChangePassword(string username, string password, string newPassword1, string newPassword2);
        Task<List<Touroperator>> GetTouroperators();
        Task<List<Bijlage>> GetBijlagen(int id);
        Task<List<Bijlage>> GetBijlagenForOwner(int id);
        /// <summary>
        /// Pages attachments by open id with page and count.
        /// </summary>
        Task<List<Bijlage>> GetBijlagenForOwner(string openId, int page, int count);
        Task<string> OpenBijlagenForOwner(string openId, string attachmentId);
        Task<string> OpenDocumentForOwner(string openId, int documentId);
        Task<byte[]> GetBijlage(int id);
        Task<bool> SendPasswordChange(string rowKey, string userId, string ticket);
        Task<bool> UpdateCustomerMailing(string dataEmail, bool value);
        /// <summary>
        /// Returns a ServiceStack IAuthSession for the connected owner.
        /// </summary>
        IAuthSession LogInAsConnectedOwner(string userAuthId, string email);
    }
}
