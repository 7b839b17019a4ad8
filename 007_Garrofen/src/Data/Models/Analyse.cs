/*
 * Stores a saved analysis: name, description, type, favourite flag, favourite sort order and two
 * byte-array layouts. ToString returns Naam, so anything that displays the object shows the name,
 * or null when none is set.
 */
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class Analyse : IBusinessEntity
    {
        private byte[] layout;

        public int ID { get; set; }

        public string Naam { get; set; }

        public string Omschrijving { get; set; }

        public byte[] Layout
        {
            get
            {
                return layout;
            }

            set
            {
                layout = value;
            }
        }

        public byte[] LayoutXml { get; set; }

        public int Type { get; set; }

        public bool IsFavorite { get; set; }

        public int SortOrderFavorite { get; set; }

        public override string ToString()
        {
            return Naam;
        }
    }
}
