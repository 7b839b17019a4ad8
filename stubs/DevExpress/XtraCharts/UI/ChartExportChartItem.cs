using System.Drawing.Imaging;
using System.Windows.Forms;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Asks for a file name and writes the chart as an image in the item's format.</summary>
    public class ChartExportChartItem : ChartCommandBarItem
    {
        readonly ImageFormat format; readonly string extension;
        protected ChartExportChartItem(ImageFormat format, string extension) { this.format = format; this.extension = extension; }
        protected override void Execute(ChartControl chart)
        {
            using (var dlg = new SaveFileDialog { Filter = extension.ToUpperInvariant() + "|*." + extension })
                if (dlg.ShowDialog() == DialogResult.OK) chart.ExportToImage(dlg.FileName, format);
        }
    }
}
