using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>When tool tips show.</summary>
    public enum ToolTipVisibility { Standard, Always, Never }
}
