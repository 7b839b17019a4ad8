/*
 * Gives an item display text and an order by Soort, Naam, Code, then Id; GrayedOut is ignored when
 * ordering.
 */
using System;

namespace Garrofen.Data.Models
{
    public class ReserveringComboItem : IComparable, IComparable<ReserveringComboItem>
    {
        private string _code;

        /// <summary>
        /// Null sorts before every item; any other type throws ArgumentException rather than
        /// comparing.
        /// </summary>
        public int CompareTo(object obj)
        {
            if (obj == null)
            {
                return 1;
            }

            var other = obj as ReserveringComboItem;

            if (other == null)
            {
                throw new ArgumentException("obj is not a ReserveringComboItem");
            }

            return CompareTo(other);
        }

        /// <summary>
        /// Later keys only break ties; strings compare by current culture, e.g. equal Soort with
        /// Naam "A" vs "B" returns negative.
        /// </summary>
        public int CompareTo(ReserveringComboItem other)
        {
            if (other == null)
            {
                return 1;
            }

            var res = 0;

            res = Soort.CompareTo(other.Soort);

            if (res != 0)
            {
                return res;
            }

            res = Naam.CompareTo(other.Naam);

            if (res != 0)
            {
                return res;
            }

            res = Code.CompareTo(other.Code);

            if (res != 0)
            {
                return res;
            }

            res = Id.CompareTo(other.Id);

            return res;
        }

        public RegelSoort Soort { get; set; }

        public int Id { get; set; }

        public bool GrayedOut { get; set; }

        public string Naam { get; set; }

        /// <summary>
        /// A stored "0" reads back as empty, so it compares and displays the same as an empty code.
        /// </summary>
        public string Code
        {
            get { return ((_code == "0") ? "" : _code); }
            set { _code = value; }
        }

        /// <summary>
        /// Empty or blank Code shows Naam alone; otherwise Code "A1" with Naam "Tent" gives "A1
        /// (Tent)".
        /// </summary>
        public override string ToString()
        {
            if (string.IsNullOrWhiteSpace(Code))
            {
                return Naam;
            }

            return ((Code == "0") ? "" : $"{Code} ({Naam})");
        }
    }
}
