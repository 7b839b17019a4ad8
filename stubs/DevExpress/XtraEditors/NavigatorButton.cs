namespace DevExpress.XtraEditors
{
    // A standard navigator button.
    public class NavigatorButton : NavigatorButtonBase
    {
        public NavigatorButton(NavigatorButtonType buttonType) : base(buttonType) { }
    }
}
