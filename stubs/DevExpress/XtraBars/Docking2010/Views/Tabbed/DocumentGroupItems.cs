using System.Collections.Generic;

namespace DevExpress.XtraBars.Docking2010.Views.Tabbed
{
    public class DocumentGroupItems : List<Document>
    {
        public new void AddRange(IEnumerable<Document> documents) { base.AddRange(documents); }
    }
}
