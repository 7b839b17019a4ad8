using System;
using System.Collections;
using System.ComponentModel;

namespace DevExpress.Data.Linq
{
    /// <summary>
    /// Grid source over an Entity Framework query: on first use it asks GetQueryable for the query,
    /// reads all its rows, then raises DismissQueryable so the handler can free what the query
    /// needed. Refresh makes the next use read the query again.
    /// </summary>
    public class EntityInstantFeedbackSource : Component, IListSource
    {
        IList rows;
        public event EventHandler<GetQueryableEventArgs> GetQueryable;
        public event EventHandler<GetQueryableEventArgs> DismissQueryable;
        public string KeyExpression { get; set; }
        public bool ContainsListCollection { get { return false; } }

        public IList GetList()
        {
            if (rows != null) return rows;
            var e = new GetQueryableEventArgs { KeyExpression = KeyExpression };
            GetQueryable?.Invoke(this, e);
            var list = new ArrayList();
            try { if (e.QueryableSource != null) foreach (var row in e.QueryableSource) list.Add(row); }
            finally { DismissQueryable?.Invoke(this, e); }
            return rows = list;
        }

        public void Refresh() { rows = null; }
    }
}
