using System.ComponentModel;

namespace DevExpress.XtraEditors
{
    // Date range client of a range control; holds the range shown.
    public class DateTimeChartRangeControlClient : Component, ISupportInitialize
    {
        public System.DateTime Minimum { get; set; }
        public System.DateTime Maximum { get; set; }
        public object DataProvider { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}
