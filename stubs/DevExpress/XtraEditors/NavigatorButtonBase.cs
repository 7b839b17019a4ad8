namespace DevExpress.XtraEditors
{
    // A button of a data navigator.
    public class NavigatorButtonBase
    {
        bool visible = true, enabled = true;
        public NavigatorButtonBase(NavigatorButtonType type) { ButtonType = type; }
        internal event System.EventHandler Changed;
        public NavigatorButtonType ButtonType { get; private set; }
        public bool Visible { get { return visible; } set { visible = value; Changed?.Invoke(this, System.EventArgs.Empty); } }
        public bool Enabled { get { return enabled; } set { enabled = value; Changed?.Invoke(this, System.EventArgs.Empty); } }
        public string Hint { get; set; }
        public int ImageIndex { get; set; } = -1;
        public object Tag { get; set; }
        /// <summary>
        /// Standard buttons show these characters as text, where the DevExpress navigator draws
        /// images for them.
        /// </summary>
        public virtual string Text
        {
            get
            {
                switch (ButtonType)
                {
                    case NavigatorButtonType.First: return "|<";
                    case NavigatorButtonType.PrevPage: return "<<";
                    case NavigatorButtonType.Prev: return "<";
                    case NavigatorButtonType.Next: return ">";
                    case NavigatorButtonType.NextPage: return ">>";
                    case NavigatorButtonType.Last: return ">|";
                    case NavigatorButtonType.Append: return "+";
                    case NavigatorButtonType.Remove: return "-";
                    case NavigatorButtonType.Edit: return "\u270E";
                    case NavigatorButtonType.EndEdit: return "\u2713";
                    case NavigatorButtonType.CancelEdit: return "\u2717";
                    default: return Hint ?? "";
                }
            }
        }
    }
}
