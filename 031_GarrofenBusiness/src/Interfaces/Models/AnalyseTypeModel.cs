/*
 * One analyse type with its report and user right; Copies holds the AnalyseTypeCopy entries listed
 * under it.
 */
using System.Collections.Generic;


namespace Garrofen.Business.Interfaces.Models
{
    public class AnalyseTypeModel
    {
        public AnalyseType Type { get; set; }
        public string Report { get; set; }
        public string UserRight { get; set; }
        public IEnumerable<AnalyseTypeCopy> Copies { get; set; }
    }
}
