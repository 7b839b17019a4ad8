/*
 * Collects booking tables into a priced combination. Price is a running total that AddTable and
 * RemoveTable keep in step with the items. Ranges order by Price, and they compare equal when
 * their ordered table hashes give the same combined hash.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Garrofen.Shared
{
    public class Range : List<BoekTabel>, ICloneable, IEquatable<Range>, IComparable<Range>
    {
        /// <summary>
        /// Only AddTable, RemoveTable, Clone and + update this total; the inherited List methods
        /// such as Add or RemoveAt leave it unchanged.
        /// </summary>
        public Decimal Price { get; set; }

        /// <summary>
        /// A null other sorts below this range, so this returns 1.
        /// </summary>
        public Int32 CompareTo(Range other)
        {
            if (other == null)
            {
                return 1;
            }

            return this.Price.CompareTo(other.Price);
        }

        public override string ToString()
        {
            var sb = new StringBuilder();
            foreach (var b in this)
                sb.Append(b.ToString() + ",");
            sb.Append("- " + Price.ToString());
            return sb.ToString();
        }

        /// <summary>
        /// Clones r1, then adds r2's tables by reference through AddTable. For example, r1 at 300
        /// plus an r2 table priced 120 gives a new Range at 420, and neither operand is changed.
        /// </summary>
        public static Range operator +(Range r1, Range r2)
        {
            Range ret = (Range)r1.Clone();

            foreach (var i in r2)
            {
                ret.AddTable(i);
            }

            return ret;
        }

        public void AddTable(BoekTabel item)
        {
            Price += item.Prijs;
            this.Add(item);
        }

        /// <summary>
        /// Reads the item's price before removing it; an index out of range throws from the indexer
        /// before Price changes.
        /// </summary>
        public void RemoveTable(Int32 index)
        {
            Price -= this[index].Prijs;
            this.RemoveAt(index);
        }

        /// <summary>
        /// Each table is copied through BoekTabel.Clone, and Price is copied as stored rather than
        /// recomputed from the copies.
        /// </summary>
        public object Clone()
        {
            Range r = new Range();
            foreach (var i in this)
            {
                r.Add((BoekTabel)i.Clone());
            }
            r.Price = Price;
            return r;
        }

        /// <summary>
        /// Uses the same seed and multiplier as BoekTabelList, so the order of the tables matters
        /// and an empty range hashes to 19.
        /// </summary>
        public override Int32 GetHashCode()
        {
            var hashStart = 19;
            var hashAddition = 31;
            var hash = hashStart;

            foreach (var period in this)
            {
                hash = hash * hashAddition + period.GetHashCode();
            }

            return hash;
        }

        public Boolean Equals(Range other)
        {
            if (other == null)
            {
                return false;
            }

            return GetHashCode() == other.GetHashCode();
        }

        /// <summary>
        /// The casts to Object keep these null checks from calling this operator again.
        /// </summary>
        public static Boolean operator ==(Range left, Range right)
        {
            if ((Object)left == null)
            {
                return (Object)right == null;
            }

            return left.Equals(right);
        }

        public static Boolean operator !=(Range left, Range right)
        {
            return !(left == right);
        }

        public static Boolean operator <(Range left, Range right)
        {
            return Compare(left, right) < 0;
        }

        public static Boolean operator >(Range left, Range right)
        {
            return Compare(left, right) > 0;
        }

        /// <summary>
        /// The same reference, including two nulls, gives 0. A null left sorts first, and a null
        /// right reaches CompareTo, which returns 1.
        /// </summary>
        public static Int32 Compare(Range left, Range right)
        {
            if ((Object)left == (Object)right)
            {
                return 0;
            }

            if ((Object)left == null)
            {
                return -1;
            }

            return left.CompareTo(right);
        }
    }
}
