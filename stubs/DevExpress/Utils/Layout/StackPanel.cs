using System.Windows.Forms;

namespace DevExpress.Utils.Layout
{
    public enum StackPanelLayoutDirection { LeftToRight, RightToLeft, TopDown, BottomUp }

    // Panel laying its controls out in a row or column.
    public class StackPanel : FlowLayoutPanel, System.ComponentModel.ISupportInitialize
    {
        StackPanelLayoutDirection direction;
        public StackPanel() { WrapContents = false; }
        public void BeginInit() { }
        public void EndInit() { }
        public StackPanelLayoutDirection LayoutDirection
        {
            get { return direction; }
            set { direction = value; FlowDirection = value == StackPanelLayoutDirection.TopDown ? FlowDirection.TopDown : value == StackPanelLayoutDirection.BottomUp ? FlowDirection.BottomUp : value == StackPanelLayoutDirection.RightToLeft ? FlowDirection.RightToLeft : FlowDirection.LeftToRight; }
        }
    }
}
