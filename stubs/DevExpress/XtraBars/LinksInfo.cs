using System.Collections.Generic;

namespace DevExpress.XtraBars
{
    // Designer link list of a bar or sub-menu; adding fills the owner's links.
    public class LinksInfo : List<LinkPersistInfo>
    {
        readonly BarItemLinkCollection target;
        public LinksInfo(BarItemLinkCollection target) { this.target = target; }
        public new void Add(LinkPersistInfo info) { base.Add(info); info.AddTo(target); }
        public new void AddRange(IEnumerable<LinkPersistInfo> infos) { foreach (var i in infos) Add(i); }
    }
}
