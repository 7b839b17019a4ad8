using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;

namespace DevExpress.XtraCharts
{
    /// <summary>Holds series and their points (given, or read from DataSource through the series template) and paints them as plain bars.</summary>
    public class ChartControl : Control, ISupportInitialize
    {
        object dataSource;
        readonly List<Series> generated = new List<Series>();

        public ChartControl() { Series = new SeriesCollection(this); DoubleBuffered = true; }

        public SeriesCollection Series { get; private set; }
        public Series[] SeriesSerializable { get { return Series.ToArray(); } set { Series.Clear(); if (value != null) Series.AddRange(value); } }
        public SeriesBase SeriesTemplate { get; } = new SeriesBase();
        public string SeriesDataMember { get; set; }
        public string DataMember { get; set; }
        public Diagram Diagram { get; set; } = new XYDiagram();
        public Legend Legend { get; } = new Legend();
        public RectangleFillStyle FillStyle { get; } = new RectangleFillStyle();
        public ChartOptionsPrint OptionsPrint { get; } = new ChartOptionsPrint();
        public ChartTitleCollection Titles { get; } = new ChartTitleCollection();
        public string PaletteName { get; set; }
        public string AppearanceName { get; set; }

        public object DataSource
        {
            get { return dataSource; }
            set
            {
                if (dataSource is DevExpress.XtraPivotGrid.PivotGridControl oldPivot) oldPivot.DataComputed -= OnSourceChanged;
                dataSource = value;
                if (value is DevExpress.XtraPivotGrid.PivotGridControl pivot) pivot.DataComputed += OnSourceChanged;
                RefreshData();
            }
        }
        void OnSourceChanged(object sender, EventArgs e) { RefreshData(); }

        public void BeginInit() { }
        public void EndInit() { RefreshData(); }

        /// <summary>Reads the points of the bound series: series named by SeriesDataMember come from the template, the others read their own members.</summary>
        public void RefreshData()
        {
            foreach (var s in generated) Series.Remove(s);
            generated.Clear();
            if (dataSource != null)
            {
                var rows = DataValues.Rows(dataSource, DataMember);
                var seriesMember = !string.IsNullOrEmpty(SeriesDataMember) ? SeriesDataMember : SeriesTemplate.SeriesDataMember;
                if (!string.IsNullOrEmpty(seriesMember))
                {
                    foreach (var group in rows.Cast<object>().GroupBy(r => Convert.ToString(DataValues.Get(r, seriesMember))))
                    {
                        var s = new Series(group.Key, SeriesTemplate.ViewType);
                        SeriesTemplate.CopyTo(s);
                        s.Fill(group);
                        generated.Add(s);
                        Series.Add(s);
                    }
                }
                foreach (var s in Series.Where(x => !generated.Contains(x) && !string.IsNullOrEmpty(x.ArgumentDataMember)))
                    s.Fill(DataValues.Rows(s.DataSource ?? dataSource, DataMember).Cast<object>());
            }
            Invalidate();
        }

        /// <summary>Paints the legend and, per argument, one bar per series scaled to the largest value.</summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            // Every visible series is drawn as bars from the first value of each point, whatever
            // its view type, and the Diagram, axes, Titles and Legend settings are not used,
            // unlike DevExpress, which draws each series by its view.
            var visible = Series.Where(s => s.Visible).ToList();
            var args = visible.SelectMany(s => s.Points.Select(p => Convert.ToString(p.Argument))).Distinct().ToList();
            double max = visible.SelectMany(s => s.Points).Select(p => Math.Abs(p.Values.FirstOrDefault())).DefaultIfEmpty(0).Max();
            if (args.Count == 0 || max <= 0) return;
            var colors = new[] { Color.SteelBlue, Color.IndianRed, Color.SeaGreen, Color.Goldenrod, Color.MediumPurple, Color.Gray };
            int top = 20, bottom = Height - 20;
            float slot = (Width - 10) / (float)args.Count, bar = Math.Max(1f, slot / Math.Max(1, visible.Count) - 2);
            for (int s = 0; s < visible.Count; s++)
            {
                using (var b = new SolidBrush(colors[s % colors.Length]))
                {
                    g.FillRectangle(b, 5 + s * 90, 4, 10, 10);
                    g.DrawString(visible[s].Name ?? "", Font, Brushes.Black, 17 + s * 90, 2);
                    foreach (var p in visible[s].Points)
                    {
                        int a = args.IndexOf(Convert.ToString(p.Argument));
                        float h = (float)(Math.Abs(p.Values.FirstOrDefault()) / max * (bottom - top));
                        g.FillRectangle(b, 5 + a * slot + s * (bar + 2), bottom - h, bar, h);
                    }
                }
            }
            for (int a = 0; a < args.Count; a++) g.DrawString(args[a], Font, Brushes.Black, 5 + a * slot, bottom + 2);
        }

        public void ExportToImage(string filePath, System.Drawing.Imaging.ImageFormat format)
        {
            using (var bmp = new Bitmap(Math.Max(1, Width), Math.Max(1, Height)))
            {
                DrawToBitmap(bmp, new Rectangle(0, 0, bmp.Width, bmp.Height));
                bmp.Save(filePath, format);
            }
        }
        /// <summary>
        /// Empty in this stub, whereas DevExpress opens a print preview of the chart here, and
        /// Print sends it to a printer.
        /// </summary>
        public void ShowPrintPreview() { }
        public void Print() { }
    }
}
