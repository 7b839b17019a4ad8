using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>How resource colours are stored.</summary>
    public enum ColorSavingType { OleColor, ArgbColor, Color }
}
