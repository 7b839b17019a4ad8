using System;
using System.Collections.Generic;
using System.Linq;

namespace DevExpress.XtraPrinting
{
    // Prints a component that hands over its rows (IPrintable) into a printing system.
    public class PrintableComponentLink : IDisposable
    {
        public PrintableComponentLink() : this(new PrintingSystem()) { }
        public PrintableComponentLink(PrintingSystem ps) { PrintingSystem = ps; }
        public PrintingSystem PrintingSystem { get; set; }
        public IPrintable Component { get; set; }

        public void CreateDocument()
        {
            var rows = Component == null ? new List<string[]>() : Component.GetPrintRows().ToList();
            PrintingSystem.SetDocument(new[] { rows });
        }

        public void ShowPreviewDialog() { CreateDocument(); using (var f = new Preview.PrintPreviewRibbonFormEx { PrintingSystem = PrintingSystem }) f.ShowDialog(); }
        public void Print() { CreateDocument(); PrintingSystem.Print(); }
        public void Dispose() { }
    }
}
