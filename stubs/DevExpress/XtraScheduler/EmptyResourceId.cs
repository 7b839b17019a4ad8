using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>The resource id of appointments that belong to no resource.</summary>
    public static class EmptyResourceId
    {
        public static readonly object Id = new object();
    }
}
