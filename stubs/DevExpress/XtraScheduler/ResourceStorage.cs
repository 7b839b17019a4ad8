using System;
using DevExpress.Data;

namespace DevExpress.XtraScheduler
{
    /// <summary>The resources of a storage: built from the data source rows through the mappings, or added directly.</summary>
    public class ResourceStorage
    {
        readonly SchedulerDataStorage owner;
        object dataSource;
        internal ResourceStorage(SchedulerDataStorage owner) { this.owner = owner; Mappings.Changed += owner.RefreshData; }

        public ResourceMappingInfo Mappings { get; } = new ResourceMappingInfo();
        public ResourceCollection Items { get; } = new ResourceCollection();
        public string DataMember { get; set; }
        /// <summary>
        /// Load ignores ColorSaving and reads any non-Color value as an ARGB integer, while the
        /// library interprets a stored colour by this setting, for example as an OLE colour under
        /// OleColor.
        /// </summary>
        public ColorSavingType ColorSaving { get; set; }
        public ResourceCustomFieldMappingCollection CustomFieldMappings { get; } = new ResourceCustomFieldMappingCollection();
        public bool AutoReload { get; set; } = true;
        public int Count { get { return Items.Count; } }
        public Resource this[int index] { get { return Items[index]; } }
        public object DataSource { get { return dataSource; } set { dataSource = value; owner.RefreshData(); } }

        internal void Load()
        {
            if (dataSource == null) return;
            Items.Clear();
            foreach (var row in DataValues.Rows(dataSource, DataMember))
            {
                var r = new Resource { Row = row };
                r.Id = Get(row, Mappings.Id);
                r.Caption = Convert.ToString(Get(row, Mappings.Caption));
                var color = Get(row, Mappings.Color);
                if (color is System.Drawing.Color c) r.Color = c;
                else if (color != null) r.Color = System.Drawing.Color.FromArgb(Convert.ToInt32(color));
                r.ParentId = Get(row, Mappings.ParentId);
                foreach (var cf in CustomFieldMappings) r.CustomFields[cf.Name] = Get(row, cf.Member);
                Items.Add(r);
            }
        }
        static object Get(object row, string member) { return string.IsNullOrEmpty(member) ? null : DataValues.Get(row, member); }

        public void Add(Resource resource) { Items.Add(resource); }
        public object GetObjectRow(Resource resource) { return resource?.Row; }
        public Resource GetResourceById(object id) { return Items.GetResourceById(id); }
    }
}
