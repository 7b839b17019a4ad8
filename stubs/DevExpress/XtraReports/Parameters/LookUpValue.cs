namespace DevExpress.XtraReports.Parameters
{
    public class LookUpValue
    {
        public LookUpValue() { }
        public LookUpValue(object value, string description) { Value = value; Description = description; }
        public object Value { get; set; }
        public string Description { get; set; }
        public override string ToString() => Description ?? System.Convert.ToString(Value);
    }
}
