/*
 * Builds the customer address-list report. It loads non-deleted customers of the requested type
 * whose numeric code lies in the requested range, and attaches their country and language records.
 * It then converts the customers to placeholders and adds a placeholder for each accommodation
 * they own. Each Fill method runs one query for all customers and matches the results in memory.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetAdressenlijstKlantenRequestHandler : IHandle<GetAdressenlijstKlantenRequest, List<KlantPlaceholder>>
    {
        private IUnitOfWork _unitOfWork;
        private readonly IAccommodatiePlaceholderHelper _accommodatiePlaceholderHelper;
        private readonly IRichEditDocumentServerHelper _richEditDocumentServerHelper;
        private readonly IKlantPlaceholderHelper _klantPlaceholderHelper;

        public GetAdressenlijstKlantenRequestHandler(IUnitOfWork unitOfWork, IAccommodatiePlaceholderHelper accommodatiePlaceholderHelper, IRichEditDocumentServerHelper richEditDocumentServerHelper)
        {
            _richEditDocumentServerHelper = richEditDocumentServerHelper;
            _accommodatiePlaceholderHelper = accommodatiePlaceholderHelper;
            _unitOfWork = unitOfWork;
        }
        public List<KlantPlaceholder> Handle(GetAdressenlijstKlantenRequest message)
        {
            List<Klant> klanten = new List<Klant>();

            // The customer-number range is applied in memory after ToList, because Code is a
            // string; a Code that is not a whole number (typed or imported) lies outside every
            // range. Both bounds are inclusive.
            klanten = _unitOfWork.Klant.AsNoTracking().Where(k => k.IsDeleted == null && k.KlantType == (int)message.Klanttype).ToList().Where(k => int.TryParse(k.Code, out var code) && code >= message.VanafKlantnummer && code <= message.TotKlantnummer).ToList();

            // Country and language are set on the entities before ConvertAll, so they are already
            // in place when each customer is handed to LoadKlant.
            FillLand(klanten);
            FillTaal(klanten);

            List<KlantPlaceholder> returnable = klanten.ConvertAll(k => KlantPlaceholderHelper.LoadKlant(k)).ToList();
            // Accommodations are attached after conversion because they go onto the placeholders,
            // matched by placeholder Id.
            FillAccommodties(returnable);

            return returnable;
        }
        public void FillLand(List<Klant> klanten)
        {
            // ids is deferred and is enumerated when the query below runs, so all needed countries
            // come back in one query.
            var ids = klanten.Select(a => a.Land);

            var landen = _unitOfWork.Land.IncludeOptimized(l => l.LandOmschrijving).Where(a => ids.Contains(a.ID)).ToList();

            foreach(var klant in klanten)
            {
                // A customer whose Land id has no match gets a null Land1.
                klant.Land1 = landen.Where(k => k.ID == klant.Land).FirstOrDefault();
            }
        }
        public void FillTaal(List<Klant> klanten)
        {
            var ids = klanten.Select(a => a.Taal);

            var ts = _unitOfWork.Taal.AsNoTracking().Where(a => ids.Contains(a.ID)).ToList();

            foreach (var klant in klanten)
            {
                // This is the same lookup as in FillLand; Taal1 stays null when no language
                // matches.
                klant.Taal1 = ts.Where(k => k.ID == klant.Taal).FirstOrDefault();
            }
        }
        public void FillAccommodties(List<KlantPlaceholder> klanten)
        {
            var ids = klanten.Select(a => a.Id).ToList();
            // Only accommodations whose owner is among the listed customers are fetched, in one
            // query.
            var accs = _unitOfWork.Accommodatie.AsNoTracking().Where(a => a.Eigenaar != null && ids.Contains((int)a.Eigenaar)).ToList();
            // taalmail is the Gebruikersnaam of the first settings record, or null when there is
            // none; it is read once and shared by every accommodation.
            string taalmail = _unitOfWork.InstellingenOnline.FindAll().Select(i => i.Gebruikersnaam).FirstOrDefault();

            foreach (KlantPlaceholder klant in klanten)
            {
                // Each customer scans all fetched accommodations, so the work grows with customers
                // times accommodations; an accommodation is added only under its owner.
                foreach (Accommodatie a in accs)
                {
                    if (a.Eigenaar == klant.Id)
                    {
                        AccommodatiePlaceholder toVoegen = new AccommodatiePlaceholder();
                        toVoegen = _accommodatiePlaceholderHelper.LoadAccommodatie(toVoegen, a, 1, _richEditDocumentServerHelper, _klantPlaceholderHelper, taalmail);
                        // Accommodaties must already be a list on each placeholder, or this Add
                        // throws.
                        klant.Accommodaties.Add(toVoegen);
                    }
                }
            }
        }
    }
}
