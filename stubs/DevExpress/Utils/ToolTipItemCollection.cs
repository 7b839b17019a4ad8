using System.Collections.Generic;

namespace DevExpress.Utils
{
    // Items of a SuperToolTip.
    public class ToolTipItemCollection : List<BaseToolTipItem>
    {
        public ToolTipSeparatorItem AddSeparator() { var item = new ToolTipSeparatorItem(); Add(item); return item; }
    }
}
