/*
 * A list of change-over rows per accommodation, each row linking an arriving, departing and
 * occupying reservation with their customers and costs. WissellijstItem implements both comparison
 * interfaces, so List.Sort can order rows by accommodation id. Ties are then broken by the
 * arrival, departure and occupying reservation ids, in that order.
 */
using System;
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class WisselLijst : List<WissellijstItem>
    {
        public WisselLijst()
        {
        }
        /// <summary>
        /// base(items) copies the elements into the new list, so later changes to items do not
        /// affect it.
        /// </summary>
        public WisselLijst(List<WissellijstItem> items) : base(items)
        {
        }

    }
        public class WissellijstItem : IComparable<WissellijstItem>,IComparable
        {
            public string Accommodatie { get; set; }

            public AccommodatiePlaceholder AccommodatieDetails { get; set; }


            public string KlantVertrek { get; set; }
            public KlantPlaceholder KlantGegevensAankomst { get; set; }
            public KlantPlaceholder KlantGegevensVertrek { get; set; }
            public string KlantAankomst { get; set; }
            public ReserveringPlaceholder ReserveringAankomst { get; set; }
            public ReserveringPlaceholder ReserveringVertrek { get; set; }
            public ReserveringPlaceholder ReserveringBezet { get; set; }
            public DateTime? Aankomst { get; set; }
            public DateTime? Vertrek { get; set; }
            public int CompareTo(object obj)
            {
                // A null object sorts before this item; anything that is not a WissellijstItem
                // throws ArgumentException.
                if (obj == null) return 1;

                WissellijstItem otherTemperature = obj as WissellijstItem;
                if (otherTemperature != null)
                    return CompareTo(otherTemperature);
                else
                    throw new ArgumentException("obj is not a WissellijstItem");
            }
            public int CompareTo(WissellijstItem other)
            {

                if (other == null) return 1;

                int a = 0;
                // Each key step returns as soon as it differs. If this item lacks the object, the
                // null-conditional yields null and ?? 0 treats the key as equal. Example: equal
                // accommodation ids and arrival reservation ids 10 and 12 give a negative result.
                a = this.AccommodatieDetails?.Id.CompareTo(other.AccommodatieDetails?.Id) ?? 0;
                if (a != 0)
                    return a;

                a = this.ReserveringAankomst?.Id.CompareTo(other.ReserveringAankomst?.Id) ?? 0;
                if (a != 0)
                    return a;
                a = this.ReserveringVertrek?.Id.CompareTo(other.ReserveringVertrek?.Id) ?? 0;
                if (a != 0)
                    return a;
                a = this.ReserveringBezet?.Id.CompareTo(other.ReserveringBezet?.Id) ?? 0;
                if (a != 0)
                    return a;
                return a;
            }
            /// <summary>
            /// Both cost lists start empty, so rows without costs still enumerate safely.
            /// </summary>
            public List<ReserveringregelPlaceholder> AankomstKosten { get; set; } = new List<ReserveringregelPlaceholder>();
            public List<ReserveringregelPlaceholder> VertrekKosten { get; set; } = new List<ReserveringregelPlaceholder>();






        }
    }
