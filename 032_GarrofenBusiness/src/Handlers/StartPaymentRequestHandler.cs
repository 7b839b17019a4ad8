/*
 * Request handlers for the guest side of a reservation. Most of them locate the reservation
 * through its OnlineCheckinId GUID. StartPaymentRequestHandler picks the configured payment
 * provider, finds the reservation and the account for the current database, starts an iDEAL
 * payment, and stores the outcome as a ReserveringPaymentStatus row. The attachment handlers share
 * one pattern: parse the GUID, then look up the reservation id, throwing when either step fails.
 * After that they list Bijlage metadata, hand out an upload token, or copy stored file bytes into
 * blob storage. AddAttachmentHandler instead stores a base64 file directly under the given
 * ReservationId.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Api.Services;
using Garrofen.Business.Handlers;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.Account;
using Garrofen.Gateways.Interfaces.StorageBlob;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma;
using Garrofen.ReserveringsProgramma.Controllers;
using Microsoft.Extensions.Configuration;
using ServiceStack.Logging;
using Z.EntityFramework.Plus;
using static System.String;
using GetAttachments = Garrofen.Business.Requests.GetAttachments;
using GetSasTokenForUpload = Garrofen.Business.Requests.GetSasTokenForUpload;
using AddAttachment = Garrofen.Business.Requests.AddAttachment;

namespace Garrofen.Business.Handlers
{
	public class StartPaymentRequestHandler : IHandleAsync<StartPaymentRequest, PaymentResult>
	{
		private readonly IUnitOfWork _UnitOfWork;
		private readonly ICreatePaymentProvider _paymentCreator;
		private readonly ISettingsController _settingsController;
		private readonly IAccountGateway _accountGateway;
		private readonly ILog _log;

		public StartPaymentRequestHandler(IUnitOfWork unitOfWork, ICreatePaymentProvider paymentCreator,
			ISettingsController settingsController, IAccountGateway accountGateway)
		{
			_UnitOfWork = unitOfWork;
			_paymentCreator = paymentCreator;
			_settingsController = settingsController;
			_accountGateway = accountGateway;
			_log = LogManager.GetLogger(GetType());
		}

		public async Task<PaymentResult> Handle(StartPaymentRequest message)
		{
			_log.Info(nameof(StartPaymentRequestHandler), message);
			var settings = _settingsController.GetSettings();
			var settingsOnline = _settingsController.GetSettingsOnline();
			// When no provider is configured, the value falls back to Mollie.
			var provider = _paymentCreator
				.Create((PaymentProvider)settings.OnlineBetalenProvider.GetValueOrDefault((int)PaymentProvider.Mollie));

			// Dashes are stripped before parsing, and TryParse accepts the bare 32-digit form. An
			// unparsable GUID or an unknown reservation makes this handler return null, whereas
			// the attachment handlers throw instead.
			if (!Guid.TryParse(message.ResGuid.Replace("-", String.Empty), out Guid guid))
				return null;

			// The customer's language is loaded eagerly because its Code is passed to the provider
			// below.
			var reservering = await _UnitOfWork.Reservering
				.IncludeOptimized(x => x.Klant.Taal1)
				.IncludeOptimized(r => r.PaymentStatusses)
				.Where(r => r.OnlineCheckinId == guid)
				.FirstOrDefaultAsync();

			if (reservering == null)
				return null;

			var apiKey = provider.GetApiKey(settings);
			// The request description is followed by the reservation number, so "Aanbetaling" for
			// reservation 1234 becomes "Aanbetaling 1234".
			var description = Format("{0} {1}", message.Description, reservering.Reserveringnummer);
			var language = reservering.Klant.Taal1.Code;
			// The account is matched on the unit of work's database name. Its name becomes the
			// last segment of the webhook path, so the callback identifies the account.
			var account = _accountGateway.GetAccounts().Where(x => x.Database == _UnitOfWork.DatabaseName)
				.FirstOrDefault();

			if (account == null)
				throw new InvalidOperationException("Account not found based on databasename");

			var webhookUrl = @"https://reservations.example/api/CompletePayment/" + account.Name;

			// The payment method is always iDEAL, and the currency comes from the online settings.
			var result = await provider.StartPayment(apiKey, OnlinePaymentMethods.Ideal, message.Amount, description,
				message.ReturnUrl, webhookUrl, string.Empty, language, settingsOnline.CurrencyMyReservation);

			// A provider error is only logged. Processing continues, the error is stored on the
			// status row, and the provider result is still returned to the caller.
			if (!DateExtensions.IsNullOrEmptyOrWhiteSpace(result.PaymentError))
				_log.Error("PaymentProvider error - StartPayment failed for Database " + _UnitOfWork.DatabaseName +
				           ", PaymentID " + result.PaymentID + ", Method " + result.Method + ", error: " +
				           result.PaymentError);

			// The row links the provider's payment id to the reservation. The online-payment
			// handling uses this link to find the reservation when the id is not on the
			// reservation itself.
			var rne = new ReserveringPaymentStatus
			{
				PaymentId = result.PaymentID,
				Success = result.Success,
				Pending = result.Pending,
				RedirectId = message.RedirectId,
				ReservationId = reservering.ID,
				Amount = result.Amount,
				PaymentError = result.PaymentError,
				PaymentUrl = result.PaymentUrl, // URL to redirect to for Payment propvider (ideal payment)
				WebhookUrl = webhookUrl, // Url for Payment prvorder to indicate a payment was completed
				ReturnUrl = message.ReturnUrl
			};
			
			_UnitOfWork.ReserveringPaymentStatus.Update(rne);
			_UnitOfWork.CommitWithoutDateTime();
			return result;
		}
	}

	public class GetAttachmentsHandler : IHandleAsync<GetAttachments, List<Attachment>>
	{
		private readonly IUnitOfWork _UnitOfWork;

		public GetAttachmentsHandler(IUnitOfWork unitOfWork)
		{
			_UnitOfWork = unitOfWork;
		}

		public async Task<List<Attachment>> Handle(GetAttachments message)
		{
			Guid guid;
			if (!Guid.TryParse(message.BnrGuid, out guid))
			{
				throw new Exception("Invalid Attachment");
			}

			// SingleOrDefaultAsync yields 0 when no reservation has this GUID, which is why 0 is
			// treated as not found.
			int reservering =
				await _UnitOfWork.Reservering.FindWhere(r => r.OnlineCheckinId == guid).Select(r => r.ID)
					.SingleOrDefaultAsync();
			if (reservering == 0)
			{
				throw new Exception("Reservering not found");
			}

			// Only metadata is projected (date, name and id), so file bytes are not loaded. A
			// missing date becomes DateTime.MinValue.
			var attachments = await _UnitOfWork.Bijlage.FindWhere(b =>
				b.BusinessType == BusinessType.Reservering && b.BusinessId == reservering).Select(b =>
				new Attachment
				{
					DateCreated = b.Datum.GetValueOrDefault(),
					Name = b.Naam,
					ID = b.ID
				}).ToListAsync();

			return attachments;
		}
	}

	public class GetSasTokenForUploadHandler : IHandleAsync<GetSasTokenForUpload, string>
	{
		private readonly IUnitOfWork _UnitOfWork;
		private readonly IStorageBlobGateway _storageBlobGateway;
		private readonly IReserveringBeheerController _reserveringbeheercontroller;

		public GetSasTokenForUploadHandler(IUnitOfWork unitOfWork, IReserveringBeheerController reserveringbeheercontroller, IStorageBlobGatewayProvider storageBlobGatewayProvider)
		{
			_UnitOfWork = unitOfWork;
			_reserveringbeheercontroller = reserveringbeheercontroller;
			// The gateway is resolved once per handler instance, always for the attachments
			// container type.
			_storageBlobGateway = storageBlobGatewayProvider
				.GetBlobGateway(StorageBlobGatewayType.AttachmentsMyReservationsAndHosting);
		}

		public async Task<string> Handle(GetSasTokenForUpload message)
		{
			Guid guid;

			if (!Guid.TryParse(message.BnrGuid, out guid))
			{
				throw new Exception("Invalid Attachment");
			}

			// The reservation must exist before a token is handed out. The token itself does not
			// depend on which reservation it is.
			int reservering =
				await _UnitOfWork.Reservering.FindWhere(r => r.OnlineCheckinId == guid).Select(r => r.ID)
					.SingleOrDefaultAsync();
			if (reservering == 0)
			{
				throw new Exception("Reservering not found");
			}

			var attachmentResult = _storageBlobGateway.GetSasToken(true, true, true);
			
			return attachmentResult.SasToken;
		}
	}
	
	public class AddAttachmentMyReservationHandler : IHandleAsync<AddAttachment, List<Attachment>>
	{
		private readonly IUnitOfWork _UnitOfWork;
		private readonly IStorageBlobGateway _storageBlobGateway;
		private readonly IReserveringBeheerController _reserveringbeheercontroller;
		private readonly IConfiguration _configuration;

		public AddAttachmentMyReservationHandler(IUnitOfWork unitOfWork, IReserveringBeheerController reserveringbeheercontroller,
			IStorageBlobGatewayProvider storageBlobGatewayProvider, IConfiguration configuration)
		{
			_UnitOfWork = unitOfWork;
			_configuration = configuration;
			_reserveringbeheercontroller = reserveringbeheercontroller;
			_storageBlobGateway = storageBlobGatewayProvider
				.GetBlobGateway(StorageBlobGatewayType.AttachmentsMyReservationsAndHosting);
		}

		public async Task<List<Attachment>> Handle(AddAttachment message)
		{
			Guid guid;

			if (!Guid.TryParse(message.BnrGuid, out guid))
			{
				throw new Exception("Invalid Attachment");
			}

			int reservering =
				await _UnitOfWork.Reservering.FindWhere(r => r.OnlineCheckinId == guid).Select(r => r.ID)
					.SingleOrDefaultAsync();
			if (reservering == 0)
			{
				throw new Exception("Reservering not found");
			}

			// The token is requested with the third flag false, unlike the upload-token handler,
			// and is then used to open the container for the loop below.
			var attachmentResult = _storageBlobGateway.GetSasToken(true, true, false);
			using (var cc = _storageBlobGateway.GetCloudBlobContainer(attachmentResult, false))
			{
				// Each attachment of the reservation gets a storage record under a path named
				// after the GUID. Any bytes it holds are uploaded to the block named by that
				// record.
				foreach (var bijlage in _reserveringbeheercontroller.GetBijlagen(reservering, BusinessType.Reservering))
				{
					var record = new AttachmentStorageRecord
					{
						Store = (int)_UnitOfWork.StorageType,
						Type = (int)StorageBlobGatewayType.AttachmentsMyReservationsAndHosting,
						Path = guid.ToString(),
						Name = bijlage.Naam,
					};

					if (bijlage.Bestand != null)
					{
						var blockBlob = cc.GetBlockBlobReference(record.BlockName);
						await blockBlob.UploadFromByteArrayAsync(bijlage.Bestand, 0, bijlage.Bestand.Length);
					}

					// The bytes are cleared and replaced by the record's stream value, so the
					// attachment now refers to blob storage rather than carrying its content.
					// Attachments without bytes still receive a record.
					bijlage.Bestand = null;
					bijlage.Stream = record.GetStreamValue();
				}

				// The listing runs inside the using block, so the container is disposed only after
				// the metadata has been read.
				var attachments = await _UnitOfWork.Bijlage.FindWhere(b =>
					b.BusinessType == BusinessType.Reservering && b.BusinessId == reservering).Select(b =>
					new Attachment
					{
						DateCreated = b.Datum.GetValueOrDefault(),
						Name = b.Naam,
						ID = b.ID
					}).ToListAsync();

				return attachments;
			}
		}
	}

	public class AddAttachmentHandler : IHandleAsync<AddAttachmentRequest, bool>
	{
		private readonly IUnitOfWork _UnitOfWork;

		public AddAttachmentHandler(IUnitOfWork unitOfWork)
		{
			_UnitOfWork = unitOfWork;
		}

		public async Task<bool> Handle(AddAttachmentRequest message)
		{
			// Convert.FromBase64String throws a FormatException when the input is not valid
			// base64, which happens before anything is added.
			byte[] data = Convert.FromBase64String(message.Attachment);
			// The ReservationId is used as given, without a lookup, and the date is stored in UTC.
			_UnitOfWork.Bijlage.Add(new Bijlage
			{
				Bestand = data,
				BusinessId = message.ReservationId,
				BusinessType = BusinessType.Reservering,
				Naam = message.AttachmentName,
				Datum = DateTime.UtcNow
			});
			await _UnitOfWork.CommitAsync();
			return true;
		}
	}
}
