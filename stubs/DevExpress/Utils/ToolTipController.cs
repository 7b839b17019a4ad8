using System;
using System.ComponentModel;

namespace DevExpress.Utils
{
    /// <summary>Shows tool tips for controls.</summary>
    public class ToolTipController : Component
    {
    }
}
