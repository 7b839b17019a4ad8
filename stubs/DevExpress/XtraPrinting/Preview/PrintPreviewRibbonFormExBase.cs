using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Ribbon;
using DevExpress.XtraPrinting.Control;

namespace DevExpress.XtraPrinting.Preview
{
    // The preview window: a ribbon with Print and Document (PDF export) groups over a print control.
    public class PrintPreviewRibbonFormExBase : RibbonForm
    {
        readonly PrintControl printControl = new PrintControl { Dock = DockStyle.Fill };

        public PrintPreviewRibbonFormExBase()
        {
            Text = "Afdrukvoorbeeld";
            Width = 900; Height = 1000; StartPosition = FormStartPosition.CenterParent;
            // Only a Print button and a PDF button are built here. The real DevExpress preview
            // ribbon comes with full groups for printing, page navigation, zoom and export to many
            // formats.
            var print = new BarButtonItem { Caption = "Afdrukken", Name = "Print" };
            print.ItemClick += (s, e) => PrintingSystem?.Print();
            var pdf = new BarButtonItem { Caption = "PDF", Name = "ExportPdf" };
            pdf.ItemClick += (s, e) =>
            {
                using (var dlg = new SaveFileDialog { Filter = "PDF (*.pdf)|*.pdf" })
                    if (PrintingSystem != null && dlg.ShowDialog(this) == DialogResult.OK) PrintingSystem.ExportToPdf(dlg.FileName);
            };
            var printGroup = new PrintPreviewRibbonPageGroup { Text = "Afdrukken", Name = "Print" };
            printGroup.ItemLinks.Add(print);
            var documentGroup = new PrintPreviewRibbonPageGroup { Text = "Document", Name = "Document" };
            documentGroup.ItemLinks.Add(pdf);
            var page = new PrintPreviewRibbonPage { Text = "Afdrukvoorbeeld", Name = "PrintPreview" };
            page.Groups.AddRange(new RibbonPageGroup[] { printGroup, documentGroup });
            RibbonControl = new RibbonControl();
            RibbonControl.Items.AddRange(new BarItem[] { print, pdf });
            RibbonControl.Pages.Add(page);
            Ribbon = RibbonControl;
            Controls.Add(printControl);
            Controls.Add(RibbonControl);
        }

        public RibbonControl RibbonControl { get; }
        public PrintControl PrintControl => printControl;
        public PrintingSystem PrintingSystem { get { return printControl.PrintingSystem; } set { printControl.PrintingSystem = value; } }
        public new DefaultBoolean AllowFormGlass { get; set; }
    }
}
