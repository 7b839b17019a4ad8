namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemBaseSpinEdit : RepositoryItemButtonEdit
    {
        /// <summary>
        /// This stub types it as the Windows Forms Orientation, whereas DevExpress uses its own
        /// SpinStyles enum.
        /// </summary>
        public System.Windows.Forms.Orientation SpinStyle { get; set; }
    }
}
