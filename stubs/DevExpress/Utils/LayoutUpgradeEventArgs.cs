using System;
using System.ComponentModel;

namespace DevExpress.Utils
{
    /// <summary>A restored layout whose version differs from the current one.</summary>
    public class LayoutUpgradeEventArgs : EventArgs
    {
        public LayoutUpgradeEventArgs(string previousVersion) { PreviousVersion = previousVersion; }
        public string PreviousVersion { get; private set; }
    }
}
