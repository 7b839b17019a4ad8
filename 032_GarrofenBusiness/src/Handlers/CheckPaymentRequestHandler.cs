/*
 * Reports the stored payment outcome for a reservation found by its online check-in guid, without
 * contacting any payment provider. It tries three sources in turn: the status row whose RedirectId
 * matches the request, then the last entry of the JSON list in OnlineBetalenIDs, and then the
 * status row with the highest ID. An unreadable guid, an unknown reservation or no status at all
 * gives Success and Pending both false.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class CheckPaymentRequestHandler :
        IHandleAsync<CheckPaymentRequest, PaymentResult>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _log;

        public CheckPaymentRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<PaymentResult> Handle(CheckPaymentRequest message)
        {
            _log.Info($"CheckPaymentRequestHandler", message);

            // Dashes are stripped before parsing, so both dashed and 32-digit guids are accepted.
            if (!Guid.TryParse(message.ResGuid.Replace("-", string.Empty), out var resGuid))
            {
                return new PaymentResult
                {
                    Success = false,
                    Pending = false,
                };
            }

            var current = await _unitOfWork.Reservering.IncludeOptimized(r => r.PaymentStatusses)
                 .Where(r => r.OnlineCheckinId == resGuid)
                 .FirstOrDefaultAsync();

            if (current == null)
            {
                return new PaymentResult
                {
                    Success = false,
                    Pending = false,
                };
            }

            // An exact redirect match wins over every fallback below.
            var payment = current.PaymentStatusses.Find(p => p.RedirectId == message.CheckRedirectId);

            if (payment != null)
            {
                return new PaymentResult
                {
                    Success = payment.Success,
                    Pending = payment.Pending.GetValueOrDefault(),
                };
            }

            // Older reservations keep their statuses as JSON in OnlineBetalenIDs, and the newest
            // one is taken to be the last element of that list.
            if (!string.IsNullOrWhiteSpace(current.OnlineBetalenIDs))
            {
                var statusses = current.OnlineBetalenIDs.FromJson<List<PaymentStatus>>();

                var last = statusses.Last();
                return new PaymentResult
                {
                    Success = last.Success,
                    Pending = last.Pending.GetValueOrDefault(),
                };
            }

            // Ordering by ID makes the most recently inserted status row the answer.
            var status = current.PaymentStatusses.OrderBy(p => p.ID).LastOrDefault();
            return new PaymentResult
            {
                Success = status?.Success ?? false,
                Pending = status?.Pending ?? false,
            };
        }
    }
}
