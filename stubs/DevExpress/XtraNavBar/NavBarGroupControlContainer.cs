using System.Windows.Forms;

namespace DevExpress.XtraNavBar
{
    public class NavBarGroupControlContainer : Panel
    {
        public NavBarControl NavBar { get; set; }
        public NavBarGroup OwnerGroup { get; set; }
    }
}
