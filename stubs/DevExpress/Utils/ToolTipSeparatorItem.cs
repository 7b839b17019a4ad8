namespace DevExpress.Utils
{
    public class ToolTipSeparatorItem : BaseToolTipItem { }
}
