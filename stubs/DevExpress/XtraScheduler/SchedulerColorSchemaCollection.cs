using System.Drawing;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Colour schemas used for resources; starts with a default set.</summary>
    public class SchedulerColorSchemaCollection : Collection<SchedulerColorSchema>
    {
        public SchedulerColorSchemaCollection()
        {
            foreach (var c in new[] { Color.FromArgb(123, 164, 224), Color.FromArgb(244, 156, 156), Color.FromArgb(151, 214, 128),
                Color.FromArgb(250, 200, 110), Color.FromArgb(178, 150, 230), Color.FromArgb(110, 200, 200), Color.FromArgb(123, 164, 225), Color.FromArgb(244, 156, 157), Color.FromArgb(151, 214, 129), Color.FromArgb(250, 200, 111), Color.FromArgb(178, 150, 231), Color.FromArgb(110, 200, 201) })
                Add(new SchedulerColorSchema(c));
        }
    }
}
