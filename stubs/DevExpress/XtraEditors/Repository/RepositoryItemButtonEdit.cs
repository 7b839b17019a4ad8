using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    // Text editor with buttons.
    public class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public TextEditStyles TextEditStyle { get; set; }
        public BorderStyles ButtonsStyle { get; set; }
        public event ButtonPressedEventHandler ButtonClick;
        public event ButtonPressedEventHandler ButtonPressed;
        public override BaseEdit CreateEditor() { return new ButtonEdit(); }

        public override void Assign(RepositoryItem item)
        {
            base.Assign(item);
            var b = item as RepositoryItemButtonEdit;
            if (b == null) return;
            TextEditStyle = b.TextEditStyle; ButtonClick = b.ButtonClick; ButtonPressed = b.ButtonPressed;
            Buttons.Clear(); foreach (var x in b.Buttons) Buttons.Add(x);
        }

        /// <summary>
        /// Both events fire together here, from one call, with ButtonPressed first. In the library,
        /// ButtonPressed comes when the button is pressed down and ButtonClick only after the click
        /// ends.
        /// </summary>
        protected internal void RaiseButtonClick(object sender, ButtonPressedEventArgs e) { ButtonPressed?.Invoke(sender, e); ButtonClick?.Invoke(sender, e); }
    }
}
