/*
 * Renders reservation documents from report layouts or rich-text letter templates, either as a
 * single HTML string or as PDFs that are uploaded to blob storage and recorded in the database.
 * Each generation method first loads the reservation through PrepareReservation, which hands it to
 * the reservation controller and sets the thread culture to the customer's language, so the report
 * and mail merge use that language's formatting. The PDF paths return early when a document with
 * the same identifier already exists. Otherwise ProcessPdfStream uploads the bytes under a fresh
 * GUID path and commits a GeneratedDocument row. Two enum helpers turn values into resource-based
 * display names or Description attribute text.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Requests.Documents;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto.Resources;
using Garrofen.Gateways.Interfaces.StorageBlob;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma;
using DevExpress.XtraPrinting;
using DevExpress.XtraPrinting.Drawing;
using DevExpress.XtraRichEdit;
using DevExpress.XtraRichEdit.API.Native;
using DevExpress.XtraReports.UI;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Resources;
using System.Threading;
using System.Threading.Tasks;

namespace Garrofen.Business.Helpers
{
    public class DocumentHelper : IDocumentHelper
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly IReserveringBeheerController _reserveringBeheerController;
        private readonly ISettingsController _settings;
        private readonly IStorageBlobGateway _storageBlobGateway;

        public DocumentHelper(IUnitOfWork unitOfWork, IReserveringBeheerController reserveringBeheerController, ISettingsController settings, IStorageBlobGatewayProvider storageBlobGatewayprovider)
        {
            _unitOfWork = unitOfWork;
            _reserveringBeheerController = reserveringBeheerController;
            _settings = settings;
            // Every upload from this helper, preview or final, goes through the gateway of type
            // DocumentsPreview; only the path prefix chosen in GetContainerPath tells previews
            // apart.
            _storageBlobGateway = storageBlobGatewayprovider.GetBlobGateway(StorageBlobGatewayType.DocumentsPreview);
        }

        /// <summary>
        /// Maps the layout's type to a reservation status, asks the controller for the matching
        /// report in the customer's language, and exports it to one self-contained HTML string with
        /// embedded images and inline CSS. Nothing is stored or recorded.
        /// </summary>
        public async Task<string> GenerateDocumentHTML(int reservationId, ReserveringLayoutTaal layout)
        {
            var reservation = PrepareReservation(reservationId);

            var status = ReserveringStatus.Reservering;

            // Layout types without a case keep the Reservering default. Credit and final-account
            // invoices map to different invoice statuses (FactuurMetCredit2, EindAfrekening) than
            // the plain credit document (FactuurMetCredit).
            switch ((ReserveringLayoutType)layout.ReserveringLayout.LayoutType)
            {
                case ReserveringLayoutType.Reservation:
                    status = ReserveringStatus.Reservering;
                    break;
                case ReserveringLayoutType.Confirmation:
                    status = ReserveringStatus.Bevestiging;
                    break;
                case ReserveringLayoutType.Cancellation:
                    status = ReserveringStatus.Annulering;
                    break;
                case ReserveringLayoutType.InvoiceWithCreditDocument:
                    status = ReserveringStatus.FactuurMetCredit2;
                    break;
                case ReserveringLayoutType.InvoiceWithFinalAccountDocument:
                    status = ReserveringStatus.EindAfrekening;
                    break;
                case ReserveringLayoutType.Invoice:
                    status = ReserveringStatus.Factuur;
                    break;
                case ReserveringLayoutType.CreditDocument:
                    status = ReserveringStatus.FactuurMetCredit;
                    break;
                case ReserveringLayoutType.NoteDocument:
                    status = ReserveringStatus.Order;
                    break;
                default:
                    break;
            }

            // The report gets only the status, layout ID and language code; the reservation data
            // reaches the controller earlier through PrepareReservation.
            using (var report = this._reserveringBeheerController.GetReport(status, layout.ReserveringLayoutID, reservation.Klant.Taal1.Code))
            {
                // fix for release mode
                report.ScriptReferencesString = _reserveringBeheerController.GetType().Assembly.Location;

                using (MemoryStream stream = new MemoryStream())
                {
                    report.ExportOptions.Html.EmbedImagesInHTML = true;
                    report.ExportOptions.Html.ExportMode = DevExpress.XtraPrinting.HtmlExportMode.SingleFile;
                    report.ExportOptions.Html.InlineCss = true;
                    report.ExportOptions.Html.TableLayout = true;
                    report.ExportToHtml(stream);

                    using (StreamReader reader = new StreamReader(stream))
                    {
                        // ExportToHtml leaves the stream positioned after the written data, so it
                        // must be rewound or ReadToEndAsync would return an empty string. The
                        // reader has not read anything yet, so rewinding after creating it is
                        // enough.
                        stream.Position = 0;
                        var result = await reader.ReadToEndAsync();
                        return result;
                    }
                }
            }
        }

        /// <summary>
        /// Builds a PDF from a report layout, using the status and layout ID given in the request
        /// rather than deriving them from the layout as GenerateDocumentHTML does. DocumentTypeID
        /// is nullable, and .Value throws InvalidOperationException when it has no value.
        /// </summary>
        public async Task GenerateDocument(GenerateDocumentRequest message, BusinessType type)
        {
            if (this.IsAlreadyGenerated(message))
            {
                return;
            }

            var reservation = this.PrepareReservation(message.ReservationID);

            using (DevExpress.XtraReports.UI.XtraReport report = this._reserveringBeheerController.GetReport(message.ReservationStatus, message.DocumentTypeID.Value, reservation.Klant.Taal1.Code))
            {
                // fix for release mode
                report.ScriptReferencesString = _reserveringBeheerController.GetType().Assembly.Location;

                // The watermark is added before export, so only preview PDFs carry it.
                if (message.GenerateType == DocumentGenerateType.Preview)
                {
                    AddPreviewWatermark(report);
                }

                using (MemoryStream stream = new MemoryStream())
                {
                    report.ExportToPdf(stream);

                    // The display name depends on the requested status, not on the layout, for
                    // example an invoice status gives the invoice label followed by the invoice
                    // number.
                    var document = GetDocumentFilename(message.ReservationStatus, reservation);

                    await this.ProcessPdfStream(stream, message, type, document, GeneratedDocumentStatus.New);
                }
            }
        }

        /// <summary>
        /// Builds a PDF from a rich-text letter template by mail-merging it with the reservation.
        /// SingleAsync throws when no letter layout, or more than one, has the requested ID.
        /// </summary>
        public async Task GenerateBrief(GenerateDocumentRequest message, BusinessType type)
        {
            if (this.IsAlreadyGenerated(message))
            {
                return;
            }

            var reservation = this.PrepareReservation(message.ReservationID);

            var layout = await _unitOfWork.LayoutBrief.IncludeOptimized(l => l.LayoutBriefTalen).Where(l => l.ID == message.DocumentTypeID).SingleAsync();

            // Prefers the language version whose TaalID equals the customer's language ID.
            // Otherwise it takes the first version, and First throws if the layout has none.
            var selectedLayout = layout.LayoutBriefTalen.Where(t => t.TaalID == reservation.Klant.Taal).FirstOrDefault();

            if (selectedLayout == null)
            {
                selectedLayout = layout.LayoutBriefTalen.First();
            }

            var onlineSettings = _settings.GetSettingsOnline();
            var settings = _settings.GetSettingsExtended();

            // The name comes from the first non-blank of: the chosen language version's subject,
            // then the layout name, then the reservation label and number. For example, an empty
            // subject, an empty name and reservation 5012 give "<reservation label> 5012.pdf".
            var documentName = "";

            if (DateExtensions.IsNullOrEmptyOrWhiteSpace(selectedLayout.Onderwerp))
            {
                if (DateExtensions.IsNullOrEmptyOrWhiteSpace(layout.Naam))
                {
                    documentName += string.Format("{0} {1}", Garrofen.Dto.Resources.ResourceStrings.LayoutType_Reservering, reservation.Reserveringnummer);
                }
                else
                {
                    documentName += layout.Naam;
                }
            }
            else
            {
                documentName += selectedLayout.Onderwerp;
            }

            documentName += ".pdf";

            // An empty reportHTML means no ReportHTML variable handler is attached during the
            // merge. The returned server is owned here and disposed by the using block.
            using (DevExpress.XtraRichEdit.RichEditDocumentServer mailMerged = this.MailMerge(selectedLayout.Brief, reservation, onlineSettings, settings, string.Empty))
            {
                using (MemoryStream stream = new MemoryStream())
                {
                    mailMerged.ExportToPdf(stream);

                    await this.ProcessPdfStream(stream, message, type, documentName, GeneratedDocumentStatus.New);
                }
            }
        }

        /// <summary>
        /// Matches on DocumentIdentifier alone, preview or not, so a second request with the same
        /// identifier is silently skipped. AsNoTracking keeps the check out of the unit of work's
        /// change tracker.
        /// </summary>
        private bool IsAlreadyGenerated(GenerateDocumentRequest message)
        {
            return this._unitOfWork.GeneratedDocument.AsNoTracking().Where(x => x.DocumentIdentifier == message.DocumentIdentifier).Any();
        }

        /// <summary>
        /// Loads the reservation untracked, with its lines, extra costs, accommodations, actions,
        /// VAT rates, payments, travellers and both customers' languages and countries eagerly
        /// included. It registers the reservation with the controller, removes empty lines there,
        /// and then sets the thread culture. Including Klant.Taal1 and FactuurKlant.Taal1 lets
        /// SetLocaleToReservationCountry read the language code without a second query.
        /// </summary>
        public Reservering PrepareReservation(int reservationID)
        {
            var reservation = this._unitOfWork.Reservering.AsNoTracking().Include("ReserveringRegel.Parent")
               .Include("ReserveringRegel.ExtraKosten1.ExtraKostenLand")
               .Include("ReserveringRegel.Accommodatie1.Klant")
               .Include("ReserveringRegel.Actie")
               .Include("ReserveringRegel.BtwPercentage")
               .Include("InformationalReservationLines")
               .Include("Betaling")
               .Include("ReserveringReiziger")
               .Include("Klant.Taal1")
               .Include("FactuurKlant.Taal1")
               .Include("Klant.Land1")
               .Include("FactuurKlant.Land1")
               .Where(r => r.ID == reservationID).FirstOrDefault();

            // The controller keeps this reservation as its current one; the report fetched
            // afterwards through GetReport is obtained from the same controller instance.
            _reserveringBeheerController.SetReservering(reservation);
            _reserveringBeheerController.RemoveEmptyRegels();

            SetLocaleToReservationCountry(reservation);

            return reservation;
        }

        /// <summary>
        /// Draws "Concept" in 132-point bold Arial, light gray, diagonally behind the page content.
        /// </summary>
        private static void AddPreviewWatermark(XtraReport report)
        {
            report.Watermark.Text = "Concept";
            report.Watermark.ShowBehind = true;
            report.Watermark.TextDirection = DirectionMode.ForwardDiagonal;
            report.Watermark.Font = new Font("Arial", 132, FontStyle.Bold);
            report.Watermark.ForeColor = Color.Gainsboro;
        }

        /// <summary>
        /// Reservation and confirmation statuses, and any status without a case, are named by
        /// reservation number. Invoice-like, cancellation, order and final-account statuses are
        /// named by invoice number. Several invoice variants share the same Factuur label.
        /// </summary>
        private string GetDocumentFilename(ReserveringStatus status, Reservering reservation)
        {
            var documentName = "";

            var factuurnummer = reservation.Factuurnummer.ToString();
            // When the invoice number's text form is empty or whitespace, seven underscores stand
            // in its place. For example, an invoice with no number becomes "<invoice label>
            // _______.pdf".
            if (DateExtensions.IsNullOrEmptyOrWhiteSpace(factuurnummer))
            {
                factuurnummer = "_______";
            }

            switch (status)
            {
                case ReserveringStatus.Reservering:
                    documentName += string.Format("{0} {1}", Garrofen.Dto.Resources.ResourceStrings.LayoutType_Reservering, reservation.Reserveringnummer);
                    break;
                case ReserveringStatus.Bevestiging:
                    documentName += string.Format("{0} {1}", Garrofen.Dto.Resources.ResourceStrings.LayoutType_Bevestiging, reservation.Reserveringnummer);
                    break;
                case ReserveringStatus.Factuur:
                    documentName += Dto.Resources.ResourceStrings.LayoutType_Factuur + " " + factuurnummer;
                    break;
                case ReserveringStatus.Annulering:
                    documentName += Dto.Resources.ResourceStrings.LayoutType_Annulering + " " + factuurnummer;
                    break;
                case ReserveringStatus.FactuurMetEindafrekening:
                    documentName += Dto.Resources.ResourceStrings.LayoutType_Factuur + " " + factuurnummer;
                    break;
                case ReserveringStatus.Order:
                    documentName += Dto.Resources.ResourceStrings.LayoutType_Order + " " + factuurnummer;
                    break;
                case ReserveringStatus.FactuurMetCredit:
                    documentName += Dto.Resources.ResourceStrings.LayoutType_Factuur + " " + factuurnummer;
                    break;
                case ReserveringStatus.EindAfrekening:
                    documentName += Dto.Resources.ResourceStrings.LayoutType_Eindafrekening + " " + factuurnummer;
                    break;
                case ReserveringStatus.FactuurMetIDeal:
                    documentName += Dto.Resources.ResourceStrings.LayoutType_Factuur + " " + factuurnummer;
                    break;
                case ReserveringStatus.FactuurMetOpenstaandSaldo:
                    documentName += Dto.Resources.ResourceStrings.LayoutType_Factuur + " " + factuurnummer;
                    break;
                case ReserveringStatus.FactuurMetCash:
                    documentName += Dto.Resources.ResourceStrings.LayoutType_Factuur + " " + factuurnummer;
                    break;
                case ReserveringStatus.FactuurMetCredit2:
                    documentName += Dto.Resources.ResourceStrings.LayoutType_Factuur + " " + factuurnummer;
                    break;
                case ReserveringStatus.FactuurMetPin:
                    documentName += Dto.Resources.ResourceStrings.LayoutType_Factuur + " " + factuurnummer;
                    break;
                case ReserveringStatus.FactuurMetVoorschot:
                    documentName += Dto.Resources.ResourceStrings.LayoutType_Factuur + " " + factuurnummer;
                    break;
                default:
                    documentName += string.Format("{0} {1}", Garrofen.Dto.Resources.ResourceStrings.LayoutType_Reservering, reservation.Reserveringnummer);
                    break;
            }

            documentName += ".pdf";

            return documentName;
        }

        private async Task ProcessPdfStream(MemoryStream stream, GenerateDocumentRequest message, BusinessType type, String displayName, GeneratedDocumentStatus status)
        {
            // The false operand has no effect; preview status comes only from the request's
            // GenerateType.
            var isPreview = (false || message.GenerateType == DocumentGenerateType.Preview);

            // Store file in blob storage
            stream.Position = 0;

            // Upload comes before the database insert. A failed upload therefore leaves no
            // GeneratedDocument row, and the identifier stays free for a retry.
            var containerPath = this.GetContainerPath(message, isPreview);

            // The blob path doubles as the FileName stored in the record, so it is the only link
            // from the row to the stored PDF.
            await this._storageBlobGateway.UploadFileAsync(containerPath, "application/pdf", stream);

            // Followup register added to database
            _unitOfWork.GeneratedDocument.Add(new GeneratedDocument()
            {
                Date = DateTime.UtcNow,
                BusinessId = message.ReservationID,
                DisplayName = displayName,
                DocumentIdentifier = message.DocumentIdentifier,
                BusinessType = type,
                FileName = containerPath,
                IsPreview = isPreview,
                Status = status
            });

            // Store to SQL server database
            await _unitOfWork.CommitAsync(true);
        }

        /// <summary>
        /// Produces "previews/&lt;database name&gt;/&lt;new GUID&gt;.pdf" for previews and
        /// "&lt;database name&gt;/&lt;new GUID&gt;.pdf" otherwise. A new GUID on each call means
        /// repeated uploads never overwrite each other.
        /// </summary>
        private string GetContainerPath(GenerateDocumentRequest message, bool isPreview)
        {
            var path = "";

            if (isPreview)
            {
                path += "previews/";
            }

            path += _unitOfWork.DatabaseName + "/";
            path += string.Format("{0}.pdf", Guid.NewGuid());

            return path;
        }

        /// <summary>
        /// Merges an RTF template with one ReserveringMailMerge record built from the reservation
        /// and settings, then reloads the merged RTF into a new RichEditDocumentServer that is
        /// returned. The template server is disposed here, while the caller owns the returned
        /// server and must dispose it. The culture is set first, so merged dates follow the
        /// customer's language.
        /// </summary>
        public RichEditDocumentServer MailMerge(string text, Reservering reservation, InstellingenOnline onlineSettings, Instelling settings, string reportHTML)
        {
            SetLocaleToReservationCountry(reservation);

            using (RichEditDocumentServer server = new RichEditDocumentServer())
            {
                // A single-item list makes the merge produce exactly one merged copy of the
                // template.
                List<ReserveringMailMerge> ds = new List<ReserveringMailMerge>();
                ds.Add(new ReserveringMailMerge(reservation, _unitOfWork, onlineSettings, settings));

                server.RtfText = text;

                server.Options.Fields.UseCurrentCultureDateTimeFormat = true;

                server.Options.MailMerge.DataSource = ds;
                server.Options.MailMerge.ViewMergedData = true;
                // Numeric masks always use a comma as decimal separator and a period as group
                // separator, whatever culture was set.
                server.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ",";
                server.Options.MailMerge.CustomSeparators.MaskGroupSeparator = ".";

                MailMergeOptions options = server.CreateMailMergeOptions();
                options.DataSource = ds;

                // Only when HTML is supplied does a ReportHTML document variable get filled, with
                // that HTML loaded as a nested rich-edit document.
                if (!string.IsNullOrWhiteSpace(reportHTML))
                {
                    server.Document.CalculateDocumentVariable += new CalculateDocumentVariableEventHandler(delegate (object s, CalculateDocumentVariableEventArgs e)
                    {
                        if (e.VariableName == "ReportHTML")
                        {
                            RichEditDocumentServer reportserver = new RichEditDocumentServer();
                            reportserver.HtmlText = reportHTML;

                            e.Value = reportserver;
                            e.Handled = true;
                        }
                    });
                }

                using (System.IO.MemoryStream stream = new System.IO.MemoryStream())
                {
                    // The merge writes RTF into memory. The stream is rewound before loading,
                    // because otherwise the load would start at the end of the data.
                    server.MailMerge(options, stream, DevExpress.XtraRichEdit.DocumentFormat.Rtf);
                    RichEditDocumentServer resultserver = new RichEditDocumentServer();
                    stream.Position = 0;
                    resultserver.LoadDocument(stream, DevExpress.XtraRichEdit.DocumentFormat.Rtf);
                    return resultserver;
                }
            }
        }

        /// <summary>
        /// Picks the customer whose language drives formatting: the main customer when the status
        /// is 0, otherwise the invoice customer, falling back to the main customer. The language
        /// code comes from the loaded Taal1, or else from a lookup in the Taal table by the
        /// customer's language ID.
        /// </summary>
        private void SetLocaleToReservationCountry(Reservering reservation)
        {
            DevExpress.Utils.AzureCompatibility.Enable = true;

            Garrofen.Data.Models.Klant klant = null;

            if (reservation.Status == 0)
            {
                klant = reservation.Klant;
            }
            else
            {
                klant = reservation.FactuurKlant ?? reservation.Klant;
            }

            var language = klant.Taal1?.Code ?? this._unitOfWork.Taal.FindWhere(l => l.ID == klant.Taal).Select(l => l.Code).FirstOrDefault();

            try
            {
                // A valid code gives that culture, with the currency symbol set to the euro sign.
                // An empty code, or one CultureInfo rejects with an exception, falls back to "nl".
                // Both the formatting culture and the UI culture of the current thread change,
                // which also affects resource lookups such as the file-name labels.
                if (!string.IsNullOrWhiteSpace(language))
                {
                    CultureInfo culture = new CultureInfo(language);

                    NumberFormatInfo numberFormat = culture.NumberFormat;
                    numberFormat.CurrencySymbol = "€";
                    culture.NumberFormat = numberFormat;

                    Thread.CurrentThread.CurrentCulture = culture;
                    Thread.CurrentThread.CurrentUICulture = culture;
                }
                else
                {
                    Thread.CurrentThread.CurrentCulture = new CultureInfo("nl");
                    Thread.CurrentThread.CurrentUICulture = new CultureInfo("nl");
                }
            }
            catch
            {
                Thread.CurrentThread.CurrentCulture = new CultureInfo("nl");
                Thread.CurrentThread.CurrentUICulture = new CultureInfo("nl");
            }
        }
    }

    public static class EnumExtensions
    {
        /// <summary>
        /// Looks up the resource key "&lt;enum type name&gt;_&lt;member&gt;" in ResourceStrings for
        /// the current UI culture. For example ReserveringStatus.Factuur gives the key
        /// "ReserveringStatus_Factuur". A missing or blank entry returns the member in double
        /// brackets, such as "[[Factuur]]".
        /// </summary>
        public static string GetDisplayName(this Enum e)
        {
            ResourceManager rm = new ResourceManager(typeof(Garrofen.Dto.Resources.ResourceStrings));

            var result = rm.GetString(e.GetType().Name + "_" + e);

            if (!string.IsNullOrWhiteSpace(result))
            {
                return result;
            }

            return String.Format("[[{0}]]", e);
        }

        /// <summary>
        /// Returns the text of the first DescriptionAttribute on the enum member, or ToString()
        /// when there is none. A value with no named member makes GetMember return an empty array,
        /// so it also falls back to ToString().
        /// </summary>
        public static string GetDescription(this Enum GenericEnum)
        {
            var genericEnumType = GenericEnum.GetType();
            var memberInfo = genericEnumType.GetMember(GenericEnum.ToString());
            if ((memberInfo != null && memberInfo.Length > 0))
            {
                var _Attribs = memberInfo[0].GetCustomAttributes(typeof(System.ComponentModel.DescriptionAttribute), false);
                if ((_Attribs != null && _Attribs.Count() > 0))
                {
                    return ((System.ComponentModel.DescriptionAttribute)_Attribs.ElementAt(0)).Description;
                }
            }

            return GenericEnum.ToString();
        }
    }
}
