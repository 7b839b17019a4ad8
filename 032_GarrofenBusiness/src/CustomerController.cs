/*
 * Forwards customer operations to an injected dispatcher: searches, fetches, updates, creation,
 * deletion, authentication, e-mail verification, password and mailing changes, attachments and
 * connected owners. Each method copies its arguments into one request object and returns the
 * dispatcher's result, either as a Task or directly. No method validates, converts or combines
 * arguments, so every rule about them lives with whatever handles the requests. The dispatcher is
 * the only state, and Dispose releases it.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.Models;
using System.Collections.Generic;
using System.Threading.Tasks;
using ServiceStack.Auth;
using Garrofen.Dto;

namespace Garrofen.Business
{
    public class CustomerController : BusinessController, ICustomerController
    {
        private readonly IDispatcher _dispatcher;

        public CustomerController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        /// <summary>
        /// Also disposes the injected dispatcher, so a dispatcher shared with other controllers
        /// becomes disposed for them as well.
        /// </summary>
        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// Every paging, sorting, grouping and filtering argument is copied into the request
        /// unchanged, and an omitted optional argument leaves its request property null. The
        /// nullable totalCount in the result is whatever the dispatcher returns; this method does
        /// not compute it.
        /// </summary>
        public Task<(IEnumerable<Klant> customers, int? totalCount, List<GroupByCount> groupByCounts)> GetCustomers(bool requireTotalCount, string searchTerm, List<object> filterTerm = null, int? skip = null, int? take = null, IEnumerable<OrderBy> orderBys = null, IEnumerable<GroupBy> groupBys = null, CustomerType? customerType = null)
        {
            return _dispatcher.DispatchWithResultAsync(new GetCustomersRequest()
            {
                RequireTotalCount = requireTotalCount,
                FilterTerm = filterTerm,
                GroupBys = groupBys,
                SearchTerm = searchTerm,
                Skip = skip,
                Take = take,
                OrderBys = orderBys,
                CustomerType = customerType
            });
        }

        public Task<Klant> FetchByIDAsync(int id)
        {
            return _dispatcher.DispatchWithResultAsync(new FetchByIDRequest() { Id = id });
        }

        /// <summary>
        /// Sends the same request as FetchByIDAsync, but through the synchronous dispatch call.
        /// </summary>
        public Klant FetchByID(int id)
        {
            return _dispatcher.DispatchWithResult(new FetchByIDRequest() { Id = id });
        }

        /// <summary>
        /// This overload and its async twin fill only Customer. The DTO overloads below fill other
        /// properties of the same request type.
        /// </summary>
        public Klant UpdateCustomer(Klant customer)
        {
            return _dispatcher.DispatchWithResult(new UpdateCustomerRequest() { Customer = customer });
        }

        public Task<Klant> UpdateCustomerAsync(Klant customer)
        {
            return _dispatcher.DispatchWithResultAsync(new UpdateCustomerRequest() { Customer = customer });
        }

        /// <summary>
        /// Uses the same request type as the Klant overloads, but puts the DTO into CustomerModel
        /// and leaves Customer unset. Which property is filled is the only thing that tells these
        /// calls apart.
        /// </summary>
        public Klant UpdateCustomer(Dto.Customer customer)
        {
            return _dispatcher.DispatchWithResult(new UpdateCustomerRequest() { CustomerModel = customer });
        }

        /// <summary>
        /// Differs from the overload above only in filling CustomerModelForPlatform instead of
        /// CustomerModel.
        /// </summary>
        public Klant UpdateCustomerForPlatform(Dto.Customer customer)
        {
            return _dispatcher.DispatchWithResult(new UpdateCustomerRequest() { CustomerModelForPlatform = customer });
        }

        /// <summary>
        /// The boolean result comes straight from the dispatcher; the customer is not examined
        /// here.
        /// </summary>
        public bool DeleteCustomer(Klant customer)
        {
            return _dispatcher.DispatchWithResult(new DeleteCustomerRequest() { Customer = customer });
        }

        /// <summary>
        /// With no argument the request carries the default KlantType.
        /// </summary>
        public Klant CreateCustomer(KlantType type = default(KlantType))
        {
            return _dispatcher.DispatchWithResult(new CreateCustomerRequest() { CustomerType = type });
        }

        /// <summary>
        /// Username and password are forwarded as given, and the nullable int result is returned
        /// uninterpreted.
        /// </summary>
        public Task<int?> AuthenticateEigenaar(string username, string password)
        {
            return _dispatcher.DispatchWithResultAsync(new AuthenticateEigenaarRequest() { Username = username, Password = password });
        }

        public Task<List<Touroperator>> GetTouroperators()
        {
            return _dispatcher.DispatchWithResultAsync(new GetTouroperatorsRequest());
        }

        /// <summary>
        /// Queries with BusinessType.Klanten: an owner is a Klant record, whose attachments are stored under that type.
        /// </summary>
        public Task<List<Bijlage>> GetBijlagen(int id)
        {
            return _dispatcher.DispatchWithResultAsync(new GetBijlagenRequest() { BusinessType = BusinessType.Klanten, Id = id });
        }
        /// <summary>
        /// Unlike GetBijlagen, it sets only Id and no BusinessType. The string overload further
        /// down sets OpenId, Page and Count instead.
        /// </summary>
        public Task<List<Bijlage>> GetBijlagenForOwner(int id)
        {
            return _dispatcher.DispatchWithResultAsync(new GetBijlagenForOwnerRequest() { Id = id });
        }

        /// <summary>
        /// Returns the raw attachment content as bytes, whereas the Open methods below return
        /// strings.
        /// </summary>
        public Task<byte[]> GetBijlage(int id)
        {
            return _dispatcher.DispatchWithResultAsync(new GetBijlageRequest() { Id = id });
        }

        /// <summary>
        /// The username travels as Email. Both new-password values are forwarded untouched, so any
        /// check that they match happens outside this method.
        /// </summary>
        public ChangePasswordResult ChangePassword(string username, string password, string newPassword1, string newPassword2)
        {
            return _dispatcher.DispatchWithResult(new ChangePasswordRequest()
            {
                Email = username,
                OriginalPassword = password,
                NewPassword = newPassword1,
                NewPasswordConfirm = newPassword2
            });
        }

        public Task<Klant> FetchByOpenId(string openId)
        {
            return _dispatcher.DispatchWithResultAsync(new GetCustomerByOpenIdRequest() { OpenId = openId });
        }

        /// <summary>
        /// The bookzouser argument is sent as GarrofenUser; forceSendVerificationMail maps to
        /// ForceResendMail.
        /// </summary>
        public Task<bool> IsUserVerified(string bookzouser, string email, string openId, bool forceSendVerificationMail, string redirectUrl)
        {
            return _dispatcher.DispatchWithResultAsync(new CheckUserEmailVerified()
            {
                OpenId = openId,
                Email = email,
                ForceResendMail = forceSendVerificationMail,
                RedirectUrl = redirectUrl,
                GarrofenUser = bookzouser
            });
        }

        /// <summary>
        /// Synchronous, and sends only the code, with no user, e-mail or open id alongside it.
        /// </summary>
        public bool VerifyUser(string verificationCode)
        {
            return _dispatcher.DispatchWithResult(new VerifyUser()
            {
                VerificationCode = verificationCode
            });
        }

        /// <summary>
        /// Arguments are mapped by position, not by name: userId goes to Email, redirectUrl to
        /// Ticket, rowKey to GarrofenUser.
        /// </summary>
        public Task<bool> SendPasswordChange(string rowKey, string userId, string redirectUrl)
        {
            return _dispatcher.DispatchWithResultAsync(new SendPasswordChange()
            {
                Email = userId,
                Ticket = redirectUrl,
                GarrofenUser = rowKey
            });
        }
        /// <summary>
        /// The customer is identified by e-mail address alone.
        /// </summary>
        public Task<bool> UpdateCustomerMailing(string dataEmail, bool canMail)
        {
            return _dispatcher.DispatchWithResultAsync(new UpdateCustomerMailing()
            {
                Email = dataEmail,
                CanMail = canMail
            });
        }

        /// <summary>
        /// Page and Count are copied without range checks, so zero or negative values reach the
        /// handler unchanged.
        /// </summary>
        public Task<List<Bijlage>> GetBijlagenForOwner(string openId, int page, int count)
        {
            return _dispatcher.DispatchWithResultAsync(new GetBijlagenForOwnerRequest()
            {
                OpenId = openId,
                Page = page,
                Count = count
            });
        }

        /// <summary>
        /// Takes the attachment id as a string, unlike GetBijlage, which takes an int.
        /// </summary>
        public Task<string> OpenBijlagenForOwner(string openId, string attachmentId)
        {
            return _dispatcher.DispatchWithResultAsync(new OpenBijlageForOwnerRequest()
            {
                OpenId = openId,
                AttachmentId = attachmentId
            });
        }

        /// <summary>
        /// Pairs the owner's open id with an int document id and returns the dispatcher's string
        /// result.
        /// </summary>
        public Task<string> OpenDocumentForOwner(string openId, int documentId)
        {
            return _dispatcher.DispatchWithResultAsync(new OpenDocumentForOwnerRequest()
            {
                OpenId = openId,
                DocumentId = documentId
            });
        }

        /// <summary>
        /// Synchronous; returns the ServiceStack auth session the dispatcher produces for the given
        /// user auth id and e-mail.
        /// </summary>
        public IAuthSession LogInAsConnectedOwner(string userAuthId, string email)
        {
            return _dispatcher.DispatchWithResult(new AuthenticateOwnerRequest()
            {
                UserAuthId = userAuthId,
                Email = email
            });
        }

        /// <summary>
        /// The action value is passed along with both owner ids. The result is a list of KlantView
        /// records rather than a status flag.
        /// </summary>
        public Task<List<KlantView>> ProcessConnectedOwner(int ownerId, int connectedOwnerId, ProcessConnectedOwnerAction processConnectedOwnerAction)
        {
            return _dispatcher.DispatchWithResultAsync(new ProcessConnectedOwnerRequest()
            {
                OwnerId = ownerId,
                ConnectedOwnerId = connectedOwnerId,
                ProcessConnectedOwnerAction = processConnectedOwnerAction
            });
        }
    }
}
