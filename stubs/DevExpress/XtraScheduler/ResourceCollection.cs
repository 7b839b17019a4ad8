using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>The resources of a storage.</summary>
    public class ResourceCollection : ResourceBaseCollection
    {
    }
}
