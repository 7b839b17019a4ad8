/*
 * Fills a discount-action placeholder from an Actie: the name, either a percentage or an amount,
 * and the description for the requested country. Dispose does nothing.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;

namespace Garrofen.Business.Helpers
{
    public class ActiePlaceHolderHelper : IActiePlaceHolderHelper
    {
        public void Dispose()
        {

        }

        /// <summary>
        /// If both inputs are null, an empty placeholder is returned. If only the action is null,
        /// the base placeholder is returned unchanged. If only the base is null, a new placeholder
        /// is created and filled.
        /// </summary>
        public ActiePlaceHolder LoadActie(ActiePlaceHolder baseActiePlaceHolder, Actie actieToApply, int land)
        {
            if (baseActiePlaceHolder == null && actieToApply == null)
            {
                return new ActiePlaceHolder();
            }

            if (actieToApply == null)
            {
                return baseActiePlaceHolder;
            }

            if (baseActiePlaceHolder == null)
            {
                baseActiePlaceHolder = new ActiePlaceHolder();
            }

            baseActiePlaceHolder.Naam = actieToApply.Naam;

            // A Regelnummer of 0 on the first discount period means a percentage discount, taken
            // from that period. Any other value puts the action's Waarde into Bedragkorting. Only
            // one of the two is set, and the other keeps its prior value.
            if (actieToApply.Kortingperiode1.Regelnummer == 0)
            {
                baseActiePlaceHolder.Percentage = actieToApply.Kortingperiode1.Percentage;
            }
            else
            {
                baseActiePlaceHolder.Bedragkorting = actieToApply.Waarde;
            }

            // The first description whose Land matches wins. With no match, Omschrijving is left
            // as it was.
            foreach (var actieOmschrijving in actieToApply.ActieOmschrijving)
            {
                if (actieOmschrijving.Land == land)
                {
                    baseActiePlaceHolder.Omschrijving = actieOmschrijving.Omschrijving;
                    break;
                }
            }

            return baseActiePlaceHolder;
        }
    }
}
