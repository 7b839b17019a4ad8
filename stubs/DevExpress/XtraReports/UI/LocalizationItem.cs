namespace DevExpress.XtraReports.UI
{
    // A property value of a report element for one culture.
    public class LocalizationItem
    {
        public LocalizationItem() { }
        public LocalizationItem(XRControl component, string culture, string propertyName, object value) { Component = component; Culture = culture; PropertyName = propertyName; Value = value; }
        public XRControl Component { get; set; }
        public string Culture { get; set; }
        public string PropertyName { get; set; }
        public object Value { get; set; }
    }
}
