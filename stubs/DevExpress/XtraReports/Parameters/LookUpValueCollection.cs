using System.Collections.ObjectModel;

namespace DevExpress.XtraReports.Parameters
{
    public class LookUpValueCollection : Collection<LookUpValue>
    {
        public void AddRange(LookUpValue[] values) { foreach (var v in values) Add(v); }
    }
}
