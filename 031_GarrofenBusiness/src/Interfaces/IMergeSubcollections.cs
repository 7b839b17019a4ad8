/*
 * Declares one generic operation that merges a source list into a destination list through
 * caller-supplied callbacks.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Models;

namespace Garrofen.Business.Interfaces
{
    public interface IMergeSubcollections
    {
        /// <summary>
        /// The new() constraint lets implementations construct T1 items, and onDelete receives a
        /// destination item.
        /// </summary>
        void MergeCollections<T1, T2>(
                        IList<T1> destination, 
                        IList<T2> source,
                        Func<T1, T2, bool> itemExistsIndestination,
                        Action<T1, T2> setvalues,
                        Action<T1> onDelete)
            where T1 : class, new();
    }
}
