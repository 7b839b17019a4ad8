/*
 * Loads a reservation by ID, hands it to the reservation controller and returns the controller's
 * report for it as a PDF in memory. The report is chosen by the reservation's status and the
 * customer's language code. Any failure is logged level by level down the inner-exception chain
 * and then rethrown.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using System;
using System.IO;
using System.Linq;
using DevExpress.Utils;
using DevExpress.XtraReports.UI;
using ServiceStack.Logging;
using Z.EntityFramework.Plus;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Handlers
{
    public class GetPdfForReservationHandler : IHandle<GetPdfForReservation, MemoryStream>
    {
        private IReserveringBeheerController _controller;
        private readonly ILog _logger;
        private IUnitOfWork _unitOfWork;

        public GetPdfForReservationHandler(IReserveringBeheerController controller, IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _controller = controller;
            _logger = LogManager.GetLogger(GetType());

        }

        public MemoryStream Handle(GetPdfForReservation message)
        {
            _logger.Info("GetPdfForReservationHandler", message);
            AzureCompatibility.Enable = true;

            try
            {
                // The eager includes load the lines, payments, travellers and customer data that
                // the report reads. FirstOrDefault yields null when no reservation has the
                // requested ID.
                Reservering reservering = _unitOfWork.Reservering
                                        .IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1")
                                        .IncludeOptimizedByPath("ReserveringRegel.Accommodatie1")
                                        .IncludeOptimizedByPath("ReserveringRegel.Actie")
                                        .IncludeOptimizedByPath("Betaling")
                                        .IncludeOptimizedByPath("ReserveringReiziger")
                                        .IncludeOptimizedByPath("Klant.Taal1")
                                        .IncludeOptimizedByPath("FactuurKlant.Taal1")
                                        .IncludeOptimizedByPath("Klant.Land1")
                                        .IncludeOptimizedByPath("FactuurKlant.Land1")
                                        .Where(r => r.ID == message.ReservationId)
                                        .FirstOrDefault();

                _controller.SetReservering(reservering);
                // The language code comes from Klant.Taal1, which is why that path is included
                // above. The report is disposed once it has been exported.
                using (XtraReport report = _controller.GetReport((ReserveringStatus)_controller.Reservering.Status, -1, _controller.Reservering.Klant.Taal1.Code))
                {
                    // The stream is returned without being disposed, so the caller owns it. Its
                    // position is reset to 0 so that reading starts at the beginning of the PDF.
                    MemoryStream stream = new MemoryStream();
                    report.ExportToPdf(stream);
                    stream.Position = 0;
                    return stream;
                }
            }
            catch (Exception ex)
            {
                while (ex != null)
                {
                    _logger.Fatal(ex);

                    ex = ex.InnerException;
                }

                // A plain throw rethrows the originally caught exception with its stack trace,
                // even though the loop has walked ex to null.
                throw;
            }
        }
    }
}
