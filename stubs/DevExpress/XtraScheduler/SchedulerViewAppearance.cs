using System;
using System.ComponentModel;
using DevExpress.Utils;

namespace DevExpress.XtraScheduler
{
    /// <summary>Appearances of a scheduler view.</summary>
    public class SchedulerViewAppearance
    {
        public AppearanceObject Appointment { get; } = new AppearanceObject();
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
        public AppearanceObject ResourceHeaderCaption { get; } = new AppearanceObject();
        public AppearanceObject ResourceHeaderCaptionLine { get; } = new AppearanceObject();
    public AppearanceObject SelectionBar { get; } = new AppearanceObject();
    }
}
