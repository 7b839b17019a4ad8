using System;

namespace DevExpress.Utils.Menu
{
    // Menu item that carries an editor value (Edit says which editor); choosing it takes the value shown and raises EditValueChanged.
    public class DXEditMenuItem : DXMenuItem
    {
        object editValue;
        public event EventHandler EditValueChanged;
        public XtraEditors.Repository.RepositoryItem Edit { get; set; }
        public int Width { get; set; }
        public object EditValue { get { return editValue; } set { if (Equals(editValue, value)) return; editValue = value; EditValueChanged?.Invoke(this, EventArgs.Empty); } }
        protected override void OnClick() { base.OnClick(); EditValueChanged?.Invoke(this, EventArgs.Empty); }
    }
}
