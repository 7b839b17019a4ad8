using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>How arrows show on appointments that go on beyond the view.</summary>
    public enum AppointmentContinueArrowDisplayType { Auto, Never, Arrow, ArrowWithText, Both }
}
