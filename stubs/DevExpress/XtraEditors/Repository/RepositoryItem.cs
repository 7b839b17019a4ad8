using System;
using System.ComponentModel;

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>Settings of an in-place editor.</summary>
    public class RepositoryItem : Component
    {
        public string Name { get; set; }
    }
}
