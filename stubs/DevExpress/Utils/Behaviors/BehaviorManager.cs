using System.ComponentModel;

namespace DevExpress.Utils.Behaviors
{
    // Attaches behaviours to controls; none are used at run time here.
    public class BehaviorManager : Component, ISupportInitialize
    {
        public BehaviorManager() { }
        public BehaviorManager(IContainer container) { container?.Add(this); }
        public void BeginInit() { }
        public void EndInit() { }
    }
}
