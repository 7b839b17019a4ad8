using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.XtraPrinting.Preview;

namespace DevExpress.XtraPrinting
{
    // Builds a document from what its CreateDetailArea handlers draw: text bricks top to bottom, one row per
    // text line, split into pages at the printing system's page breaks.
    public class Link : IDisposable
    {
        public Link() : this(new PrintingSystem()) { }
        public Link(PrintingSystem ps) { PrintingSystem = ps; }
        public PrintingSystem PrintingSystem { get; set; }
        public event CreateAreaEventHandler CreateDetailArea;

        public virtual void CreateDocument()
        {
            PrintingSystem.PageBreaks.Clear();
            var g = new BrickGraphics();
            CreateDetailArea?.Invoke(this, new CreateAreaEventArgs(g));
            var breaks = PrintingSystem.PageBreaks.OrderBy(b => b).ToList();
            var pages = new List<List<string[]>>();
            for (int i = 0; i <= breaks.Count; i++) pages.Add(new List<string[]>());
            // Only TextBrick text is kept, one row per text line; other bricks and all positions,
            // fonts and borders are dropped, unlike DevExpress, which lays out every brick on the
            // page.
            foreach (var b in g.Bricks.OfType<TextBrick>().OrderBy(b => b.Rect.Y).ThenBy(b => b.Rect.X))
                pages[breaks.Count(p => b.Rect.Y >= p)].AddRange((b.Text ?? "").Replace("\r", "").Split('\n').Select(l => new[] { l }));
            PrintingSystem.SetDocument(pages);
        }

        public void Print() { CreateDocument(); PrintingSystem.Print(); }
        public void Print(string printerName) { CreateDocument(); PrintingSystem.Print(printerName); }
        public void ShowPreviewDialog() { CreateDocument(); using (var f = new PrintPreviewRibbonFormEx { PrintingSystem = PrintingSystem }) f.ShowDialog(); }
        public void Dispose() { }
    }
}
