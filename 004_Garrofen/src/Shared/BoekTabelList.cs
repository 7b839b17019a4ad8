/*
 * Groups booking tables in a list whose hash code combines each table's hash in order. An empty
 * list hashes to the seed 19, and reordering the tables changes the result.
 */
using System.Collections.Generic;

namespace Garrofen.Shared
{
    public class BoekTabelList : List<BoekTabel>
    {
        public BoekTabelList()
        {
        }

        public BoekTabelList(int capacity) : base(capacity)
        {
        }

        public BoekTabelList(IEnumerable<BoekTabel> collection) : base(collection)
        {
        }

        public override int GetHashCode()
        {
            const int seed = 19;
            const int literalvalue = 31;
            var hash = seed;

            foreach (var table in this)
            {
                hash = (hash * literalvalue) + table.GetHashCode();
            }

            return hash;
        }
    }
}
