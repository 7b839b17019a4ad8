namespace DevExpress.XtraEditors
{
    // A token: shown description and value.
    public class TokenEditToken
    {
        public TokenEditToken() { }
        public TokenEditToken(object value) : this(System.Convert.ToString(value), value) { }
        public TokenEditToken(string description, object value) { Description = description; Value = value; }
        public string Description { get; set; }
        public object Value { get; set; }
        public override string ToString() { return Description; }
    }
}
