using System.Collections.Generic;
using System.Linq;

namespace DevExpress.XtraPrinting
{
    // Prints a component that hands over its rows (IPrintable).
    public class PrintableComponentLink : Link
    {
        public PrintableComponentLink() { }
        public PrintableComponentLink(PrintingSystem ps) : base(ps) { }
        public IPrintable Component { get; set; }

        public override void CreateDocument()
        {
            var rows = Component == null ? new List<string[]>() : Component.GetPrintRows().ToList();
            // All rows go into one single page here. The real link lays the component out over as
            // many pages as its size needs.
            PrintingSystem.SetDocument(new[] { rows });
        }
    }
}
