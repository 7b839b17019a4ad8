/*
 * Produces a prefilled e-mail (recipient, subject and body) for one reservation from either a
 * letter layout or a document layout. Handle loads the reservation with the related data named in
 * its include paths, then routes by DocumentType. Both paths pick the recipient through
 * GetSendInvoiceToKlant and look up the layout row in that recipient's Taal. Each path then either
 * renders a Mailchimp transactional template as HTML or mail-merges the layout's RTF text. The
 * document path also collects letter layouts to attach and passes an extra HTML fragment into the
 * merge.
 */
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using DevExpress.XtraRichEdit;
using ServiceStack;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers.Reservation
{
    public class GetEmailPrefillRequestHandler : IHandleAsync<GetEmailPrefillRequest, MailDto>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly ISettingsController _settings;
        private readonly IDocumentHelper _documentHelper;
        private readonly IMandrillController _mandrillController;
        private readonly ICreateReserveringPlaceholders _createReserveringPlaceholders;

        public GetEmailPrefillRequestHandler(IUnitOfWork unitOfWork, ISettingsController settings, IDocumentHelper documentHelper, IMandrillController mandrillController, ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _unitOfWork = unitOfWork;
            _settings = settings;
            _documentHelper = documentHelper;
            _mandrillController = mandrillController;
            _createReserveringPlaceholders = createReserveringPlaceholders;
            this._logger = LogManager.GetLogger(GetType());
        }

        public async Task<MailDto> Handle(GetEmailPrefillRequest request)
        {
            this._logger.Info("GetEmailPrefillRequestHandler", request);

            // The listed navigation paths are loaded together with the reservation, and
            // FirstOrDefault returns null when no reservation has the requested ID.
            var reservation = _unitOfWork.Reservering
                .IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1")
                .IncludeOptimizedByPath("ReserveringRegel.Accommodatie1.Klant")
                .IncludeOptimizedByPath("ReserveringRegel.Actie")
                .IncludeOptimizedByPath("Betaling")
                .IncludeOptimizedByPath("ReserveringReiziger")
                .IncludeOptimizedByPath("Klant.Taal1")
                .IncludeOptimizedByPath("FactuurKlant.Taal1")
                .IncludeOptimizedByPath("Klant.Land1")
                .IncludeOptimizedByPath("FactuurKlant.Land1").Where(r => r.ID == request.ReservationId).FirstOrDefault();

            // Only the Letter document type uses letter layouts; every other type goes to document
            // layouts.
            if (request.DocumentType == DocumentType.Letter)
            {
                return await GetEmailPrefillForBrief(reservation, request.LayoutId);
            }

            return await GetEmailPrefillForDocument(reservation, request.LayoutId);
        }

        /// <summary>
        /// Letter layouts come from LayoutBriefTaal rows keyed by LayoutBriefID and TaalID. The
        /// lookup falls back in two steps: first the exact layout and language, then any language
        /// row of that layout, and finally an empty layout with a blank subject, which is logged
        /// rather than thrown.
        /// </summary>
        private async Task<MailDto> GetEmailPrefillForBrief(Data.Models.Reservering reservation, int layoutId)
        {
            var sendInvoiceToKlant = GetSendInvoiceToKlant(reservation);
            // The Taal value of the chosen recipient serves as the language ID for the layout
            // lookup.
            var taalId = sendInvoiceToKlant.Taal;

            // The layout is only read, so it is fetched without change tracking.
            var layout = await _unitOfWork.LayoutBriefTaal.AsNoTracking()
                .Where(x => x.LayoutBriefID == layoutId && x.TaalID == taalId)
                .FirstOrDefaultAsync();

            if (layout == null)
            {
                // This query has no ordering, so when the layout has several language rows,
                // whichever row the database returns first is used.
                layout = await _unitOfWork.LayoutBriefTaal.AsNoTracking().Where(x => x.LayoutBriefID == layoutId).FirstOrDefaultAsync();

                if (layout == null)
                {
                    // layout doesn't exist at all, return empty layout
                    layout = new LayoutBriefTaal {Onderwerp = string.Empty};
                    _logger.Info($"Geen layout gevonden voor reservering {reservation.ID} en layout {layoutId}");
                }
            }

            // Online settings feed tag replacement and the Mailchimp key check, while extended
            // settings are passed only to the mail merge.
            var onlineSettings = _settings.GetSettingsOnline();
            var settings = _settings.GetSettingsExtended();

            // Mailchimp transactional
            if (!string.IsNullOrWhiteSpace(onlineSettings.MailChimpTransactionalKey) && !string.IsNullOrWhiteSpace(layout.MailTemplate))
            {
                // This branch runs only when both MailChimpTransactionalKey and the layout's
                // MailTemplate are non-blank; placeholders are created for a list that holds just
                // this reservation's ID.
                var placeholders = await _createReserveringPlaceholders.CreatePlaceholdersByIdsAsync(new[] { reservation.ID }.ToList());
                var finalResult = placeholders.FirstOrDefault(); // only one reservation

                // The rendered template is HTML, so IsHtml is set and MailTemplate is returned
                // with it; the subject still goes through ReplaceTags with the recipient and
                // online settings.
                return new MailDto()
                {
                    ToEmailAddress = sendInvoiceToKlant.Email,
                    Subject = StringReplacer.ReplaceTags(reservation, layout.Onderwerp, sendInvoiceToKlant, onlineSettings),
                    Text = await _mandrillController.RenderTemplate(layout.MailTemplate, finalResult),
                    IsHtml = true,
                    MailTemplate = layout.MailTemplate
                };
            }

            // Otherwise the layout's Brief is mail-merged with null in place of extra HTML.
            // RtfText is read inside the using block, before the interpreter is disposed, and
            // IsHtml is left unset.
            using (var interpreter = _documentHelper.MailMerge(layout.Brief, reservation, onlineSettings, settings, null))
            {
                return new MailDto()
                {
                    ToEmailAddress = sendInvoiceToKlant.Email,
                    Subject = StringReplacer.ReplaceTags(reservation, layout.Onderwerp, sendInvoiceToKlant, onlineSettings),
                    Text = interpreter.RtfText,
                };
            }
        }

        /// <summary>
        /// Document layouts come from ReserveringLayoutTaal with ReserveringLayout included. Unlike
        /// the letter path, the language fallback uses FirstAsync, which throws
        /// InvalidOperationException when the layout has no language row at all.
        /// </summary>
        private async Task<MailDto> GetEmailPrefillForDocument(Data.Models.Reservering reservation, int layoutId)
        {
            var sendInvoiceToKlant = GetSendInvoiceToKlant(reservation);
            var taalId = sendInvoiceToKlant.Taal;

            var layout = await _unitOfWork.ReserveringLayoutTaal
                .IncludeOptimizedByPath("ReserveringLayout")
                .Where(x => x.ReserveringLayoutID == layoutId && x.TaalID == taalId)
                .FirstOrDefaultAsync();

            if (layout == null)
            {
                layout = await _unitOfWork.ReserveringLayoutTaal
                    .IncludeOptimizedByPath("ReserveringLayout")
                    .Where(x => x.ReserveringLayoutID == layoutId).FirstAsync();
            }

            var onlineSettings = _settings.GetSettingsOnline();
            var settings = _settings.GetSettingsExtended();
            // Letter layouts whose MeesturenBijLayoutIDs is non-null and whose type is
            // WithReservation are loaded first, and the comma list is then split in memory. For
            // example, "3, 7,12" with layoutId 7 gives "3", "7" and "12" after Trim, so that
            // letter's ID is included. Matching compares text exactly, so "07" would not match 7.
            var briefLayoutIds = (await _unitOfWork.LayoutBrief.AsNoTracking()
                .Where(x => x.MeesturenBijLayoutIDs != null && (LetterLayoutType)x.Type == LetterLayoutType.WithReservation)
                .ToListAsync())
                    .Where(x => x.MeesturenBijLayoutIDs.Split(',').Any(id => id.Trim() == layoutId.ToString()))
                    .Select(x => x.ID)
                    .ToList();

            // Mailchimp transactional
            if (!string.IsNullOrWhiteSpace(onlineSettings.MailChimpTransactionalKey) && !string.IsNullOrWhiteSpace(layout.MailTemplate))
            {
                // This is the same transactional branch as for letters, except that the subject
                // comes from EmailOnderwerp and no AttachmentLayoutIds are set.
                var placeholders = await _createReserveringPlaceholders.CreatePlaceholdersByIdsAsync(new[] { reservation.ID }.ToList());
                var finalResult = placeholders.FirstOrDefault(); // only one reservation

                return new MailDto()
                {
                    ToEmailAddress = sendInvoiceToKlant.Email,
                    Subject = StringReplacer.ReplaceTags(reservation, layout.EmailOnderwerp, sendInvoiceToKlant, onlineSettings),
                    Text = await _mandrillController.RenderTemplate(layout.MailTemplate, finalResult),
                    IsHtml = true,
                    MailTemplate = layout.MailTemplate
                };
            }

            // The result is passed as the last mail-merge argument, where the letter path passes
            // null.
            var imageHtml = await _documentHelper.GenerateDocumentHTML(reservation.ID, layout);

            using (var interpreter = _documentHelper.MailMerge(layout.EmailTekst, reservation, onlineSettings, settings, imageHtml))
            {
                // Only this non-transactional result carries the letter layout IDs found above.
                return new MailDto()
                {
                    ToEmailAddress = sendInvoiceToKlant.Email,
                    Subject = StringReplacer.ReplaceTags(reservation, layout.EmailOnderwerp, sendInvoiceToKlant, onlineSettings),
                    Text = interpreter.RtfText,
                    AttachmentLayoutIds = briefLayoutIds
                };
            }
        }

        /// <summary>
        /// Gets the "send to" klant object based on the Reservering.
        /// </summary>
        /// <remarks> 
        /// Returns Reservering.FactuurKlant when Reservation.FactuurNaar is true and Reservering.FactuurKlant is not null.
        /// Returns Reservering.Klant otherwise
        /// </remarks>
        private Data.Models.Klant GetSendInvoiceToKlant(Data.Models.Reservering reservation)
        {
            if (reservation.FactuurNaar && reservation.FactuurKlant != null)
            {
                return reservation.FactuurKlant;
            }
            else
            {
                return reservation.Klant;
            }
        }
    }
}
