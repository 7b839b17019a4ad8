using System.Collections.Generic;

namespace DevExpress.Utils
{
    // The items of a SuperToolTip, shown one under the other.
    public class ToolTipItemCollection : List<BaseToolTipItem>
    {
        public ToolTipSeparatorItem AddSeparator() { var s = new ToolTipSeparatorItem(); Add(s); return s; }
    }
}
