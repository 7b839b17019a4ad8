namespace DevExpress.Utils
{
    public class BaseToolTipItem
    {
        public override string ToString() { return ""; }
    }
}
