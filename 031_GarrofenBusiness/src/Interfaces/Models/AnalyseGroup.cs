/*
 * Groups AnalyseTypeModel entries under one AnalyseGroupType, with a UserRight string attached to
 * the group as a whole.
 */
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Models
{
    public class AnalyseGroup
    {
        public AnalyseGroupType Type { get; set; }
        public string UserRight { get; set; }
        public IEnumerable<AnalyseTypeModel> Analyses { get; set; }
    }
}
