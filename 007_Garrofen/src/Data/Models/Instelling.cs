/*
 * Entity for settings built on InstellingBase. It adds a logo image, cash-register text settings,
 * template text, colors and two separate references to BtwPercentage rows.
 */
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations.Schema;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class Instelling : InstellingBase, IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
    {
        public byte[] Logo { get; set; }

        /// <summary>
        /// NotMapped, so this text lives only in memory and is never saved with the settings.
        /// </summary>
        [NotMapped]
        public string Annuleringsvoorwaarden { get; set; }

        [NotMapped]
        public List<Garrofen.Models.Partials.Annuleringsvoorwaarden> AnnuleringsvoorwaardenObject
        {
            get
            {
                return null;
            }
        }

        public string CashRegisterGeen { get; set; }

        public string CashRegisterLaag { get; set; }

        public string CashRegisterHoog { get; set; }

        public string CashRegisterOverig { get; set; }

        public string CashRegisterBetalingen { get; set; }
        public string TemplateText { get; set; }
        public string Colors { get; set; }

        /// <summary>
        /// The two references are distinct relationships; BtwPercentage holds one Instelling
        /// collection for each of them.
        /// </summary>
        public virtual BtwPercentage BtwPercentage { get; set; }

        public virtual BtwPercentage BtwPercentage1 { get; set; }
    }
}
