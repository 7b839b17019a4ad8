namespace DevExpress.XtraReports.UI
{
    // Sets PropertyName of a control to the value of Expression, evaluated at EventName (BeforePrint).
    public class ExpressionBinding
    {
        public ExpressionBinding() { EventName = "BeforePrint"; }
        public ExpressionBinding(string propertyName, string expression) : this("BeforePrint", propertyName, expression) { }
        public ExpressionBinding(string eventName, string propertyName, string expression) { EventName = eventName; PropertyName = propertyName; Expression = expression; }
        public string EventName { get; set; }
        public string PropertyName { get; set; }
        public string Expression { get; set; }
    }
}
