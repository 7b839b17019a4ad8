using System;
using System.Linq;

namespace DevExpress.Data.Linq
{
    /// <summary>The query an instant-feedback source reads, its key property and what the handler keeps for DismissQueryable.</summary>
    public class GetQueryableEventArgs : EventArgs
    {
        public IQueryable QueryableSource { get; set; }
        public string KeyExpression { get; set; }
        public object Tag { get; set; }
    }
}
