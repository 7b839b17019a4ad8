using System;
using System.Collections;
using System.ComponentModel;

namespace DevExpress.DataAccess.ObjectBinding
{
    // Data of a report from an object: DataSource is a list, an object, or a type that Constructor
    // instantiates; DataMember names a property of it.
    public class ObjectDataSource : Component, IListSource, ISupportInitialize
    {
        public ObjectDataSource() { }
        public ObjectDataSource(IContainer container) { container?.Add(this); }
        public string Name { get; set; }
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public ObjectConstructorInfo Constructor { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        bool IListSource.ContainsListCollection => false;
        IList IListSource.GetList()
        {
            var source = DataSource is Type t ? (Constructor != null ? Activator.CreateInstance(t) : null) : DataSource;
            if (source != null && !string.IsNullOrEmpty(DataMember)) source = DevExpress.XtraReports.UI.ReportRenderer.GetMember(source, DataMember);
            if (source == null) return new ArrayList();
            if (source is IListSource ls) return ls.GetList();
            if (source is IList l) return l;
            if (source is IEnumerable e && !(source is string)) { var list = new ArrayList(); foreach (var o in e) list.Add(o); return list; }
            return new ArrayList { source };
        }
    }
}
