namespace DevExpress.Utils
{
    public class ToolTipTitleItem : ToolTipItem { }
}
