/*
 * Reconciles a destination list with a source list through caller-supplied callbacks. The match
 * predicate pairs items, onDeleted runs for destination items with no match before they are
 * removed, and setvalues copies each source item onto its matched item or onto a new one. Example:
 * destination [nl, de] and source [nl, en] end as [nl, en], with de deleted.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Interfaces;

namespace Garrofen.Business.Handlers.OTA
{
    public class MergeSubcollections : IMergeSubcollections
    {
        public void MergeCollections<T1,T2>(IList<T1> destination, IList<T2> source, Func<T1,T2, bool> itemExistsIndestination, Action<T1, T2> setvalues, Action<T1> onDeleted) where T1 : class, new()
        {
            for (int i = 0; i < destination.Count; i++)
            {
                T1 existingObject = destination[i];
                //Delete when no longer exists
                if (!source.Any(newObject => itemExistsIndestination(existingObject, newObject)))
                {
                    onDeleted(existingObject);
                    destination.Remove(existingObject);
                    // The index is stepped back because Remove shifts later items down one place,
                    // and without this the next item would be skipped.
                    i--;
                }
            }
            //Merge
            T1 osub;
            foreach (var item in source)
            {
                bool isnew = false;
                osub = default(T1);
                foreach (var v in destination)
                {
                    if (itemExistsIndestination(v, item))
                    {
                        osub = v;
                        // The flag is set when a match is found. While it is false, a new item is
                        // created and appended before the values are copied.
                        isnew = true;
                        break;
                    }
                }
                if (!isnew)
                {
                    osub = new T1();
                    destination.Add(osub);
                }
                setvalues(osub, item);
            }
        }
    }
}
