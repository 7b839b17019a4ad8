using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Gateways.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Models;
using HotelConcepts.Web.XmlPos.DataContracts;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class CheckLightspeedSalesHandler : IHandleAsync<CheckLightspeedSales>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly IReservationController _reservationController;

        public CheckLightspeedSalesHandler(IUnitOfWork unitOfWork, IReservationController reservationController)
        {
            _UnitOfWork = unitOfWork;
            _reservationController = reservationController;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task Handle(CheckLightspeedSales message)
        {
            var checkSince = DateTime.UtcNow.Date.AddDays(-1);

            foreach(var sale in message.Sales)
            {
                var exists = _UnitOfWork.Audit.FindWhere(a => a.Datum >= checkSince && a.Info.Contains(sale.accountReference)).Any();
                var tickets = new List<TicketDetail>();

                if (!exists)
                {
                    foreach (var line in sale.salesLines)
                    {
                        tickets.Add(new TicketDetail()
                        {
                            Description = line.name,
                            Amount = (int)(line.totalNetAmountWithTax * 100),
                            Quantity = line.quantity == 0 ? 1 : line.quantity,
                            RevenueGroup = line.accountingGroup.name
                        });
                    }

                    foreach(var pay in sale.payments)
                    {
                        if (pay.code != "IKPMS")
                        {
                            tickets.Add(new TicketDetail()
                            {
                                Description = pay.description,
                                Amount = -(int)(pay.netAmountWithTax * 100),
                                Quantity = 1,
                                RevenueGroup = pay.description
                            });
                        }
                    }
                    
                    var payment = sale.payments.Where(p => p.code == "IKPMS").FirstOrDefault();

                    if (payment != null)
                    {
                        await _reservationController.ChargeReservation(payment.authorization, tickets.ToArray(), sale.accountReference);
                    }
                    else 
                    {
                        var reservations = await _reservationController.FindReservation("", false, true);

                        await _reservationController.ChargeReservation(reservations.FirstOrDefault().ReservationNumber, tickets.ToArray(), sale.accountReference);
                    }
                }
            }
        }
    }
}
