using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>When navigation buttons show.</summary>
    public enum NavigationButtonVisibility { Auto, Always, Never }
}
