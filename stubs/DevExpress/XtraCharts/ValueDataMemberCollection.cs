using System;
using System.ComponentModel;
using System.Collections.Generic;

namespace DevExpress.XtraCharts
{
    /// <summary>The data members a series reads its values from.</summary>
    public class ValueDataMemberCollection : List<string>
    {
        public void AddRange(string[] members) { base.AddRange(members); }
    }
}
