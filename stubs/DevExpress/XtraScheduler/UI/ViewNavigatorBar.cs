using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Toolbar of view navigation commands.</summary>
    public class ViewNavigatorBar : DevExpress.XtraBars.Bar
    {
    }
}
