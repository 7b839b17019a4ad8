using System.Collections.Generic;
using System.Linq;

namespace DevExpress.Utils
{
    // A tool tip made of title, text and separator items.
    public class SuperToolTip
    {
        public ToolTipItemCollection Items { get; } = new ToolTipItemCollection();
        public bool AllowHtmlText { get; set; }
        public int MaxWidth { get; set; }
        public bool IsEmpty { get { return Items.Count == 0; } }
        public void Setup(SuperToolTipSetupArgs args)
        {
            Items.Clear();
            if (!string.IsNullOrEmpty(args.Title.Text)) Items.Add(args.Title);
            if (!string.IsNullOrEmpty(args.Contents.Text)) Items.Add(args.Contents);
            if (!string.IsNullOrEmpty(args.Footer.Text)) { Items.Add(new ToolTipSeparatorItem()); Items.Add(args.Footer); }
        }
        public override string ToString() { return string.Join("\n", Items.Select(i => i.ToString()).Where(s => s.Length > 0)); }
    }
}
