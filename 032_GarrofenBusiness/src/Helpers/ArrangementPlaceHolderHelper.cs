/*
 * Fills an arrangement placeholder with the arrangement's name and its texts for one language.
 * Dispose does nothing.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;

namespace Garrofen.Business.Helpers
{
    public class ArrangementPlaceHolderHelper : IArrangementPlaceHolderHelper
    {
        public void Dispose()
        {

        }

        /// <summary>
        /// A null arrangement returns the base placeholder as is, which may be null. A null base is
        /// replaced by a new placeholder.
        /// </summary>
        public ArrangementPlaceHolder LoadArrangement(ArrangementPlaceHolder baseArrangementPlaceHolder, Arrangement arrangementToApply, int taal)
        {
            if (arrangementToApply == null)
            {
                return baseArrangementPlaceHolder;
            }

            if (baseArrangementPlaceHolder == null)
            {
                baseArrangementPlaceHolder = new ArrangementPlaceHolder();
            }

            // Takes the first row with a matching Taal and puts its OnlineOmschrijving into
            // Beschijving. With no match both texts stay unchanged. Naam is copied in every case.
            foreach (var arrangementLand in arrangementToApply.ArrangementLand)
            {
                if (arrangementLand.Taal == taal)
                {
                    baseArrangementPlaceHolder.Omschrijving = arrangementLand.Omschrijving;
                    baseArrangementPlaceHolder.Beschijving = arrangementLand.OnlineOmschrijving;
                    break;
                }
            }

            baseArrangementPlaceHolder.Naam = arrangementToApply.Naam;
            return baseArrangementPlaceHolder;
        }
    }
}
