using System.Collections.Generic;

namespace DevExpress.XtraReports.Native
{
    public class SerializableDictionary<TKey, TValue> : Dictionary<TKey, TValue>
    {
        public void Add(KeyValuePair<TKey, TValue> item) => Add(item.Key, item.Value);
    }
}
