namespace DevExpress.XtraEditors
{
    // A control a navigator moves through (a grid view).
    public interface INavigatableControl
    {
        void DoAction(NavigatorButtonType type);
    }
}
