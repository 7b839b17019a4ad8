using System;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using DevExpress.Data;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid.Columns
{
    /// <summary>A column of a view: the field it shows, its caption, position, width, sorting, format and unbound type.</summary>
    public class GridColumn : Component
    {
        bool visible; int visibleIndex = -1; ColumnSortOrder sortOrder; int sortIndex = -1; int groupIndex = -1;
        public ColumnView View { get; internal set; }
        public string Name { get; set; }
        public string FieldName { get; set; } = "";
        string caption = "";
        public string Caption { get { return caption; } set { caption = value; View?.GridControl?.RefreshView(); } }
        public string CustomizationCaption { get; set; }
        public string ToolTip { get; set; }
        public object Tag { get; set; }
        public int Width { get; set; } = 75;
        public int MinWidth { get; set; }
        public int MaxWidth { get; set; }
        public int AbsoluteIndex { get { return View == null ? -1 : View.Columns.IndexOf(this); } }
        public string UnboundExpression { get; set; }
        public UnboundColumnType UnboundType { get; set; }
        public ColumnSortMode SortMode { get; set; }
        public ColumnFilterMode FilterMode { get; set; }
        public ColumnGroupInterval GroupInterval { get; set; }
        public string DisplayFormatString { get { return DisplayFormat.FormatString; } }
        public DevExpress.Utils.FormatInfo DisplayFormat { get; } = new DevExpress.Utils.FormatInfo();
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
        public OptionsColumnFilter OptionsFilter { get; } = new OptionsColumnFilter();
        public DevExpress.Utils.AppearanceObject AppearanceCell { get; } = new DevExpress.Utils.AppearanceObject();
        public DevExpress.Utils.AppearanceObject AppearanceHeader { get; } = new DevExpress.Utils.AppearanceObject();
        public DevExpress.XtraEditors.Repository.RepositoryItem ColumnEdit { get; set; }
        /// <summary>
        /// With no ColumnEdit this gives a new, bare RepositoryItem on every read, where DevExpress
        /// gives the default editor for the column's data type.
        /// </summary>
        public DevExpress.XtraEditors.Repository.RepositoryItem RealColumnEdit { get { return ColumnEdit ?? new DevExpress.XtraEditors.Repository.RepositoryItem(); } }
        public string FieldNameSortGroup { get; set; } = "";
        public FixedStyle Fixed { get; set; }
        public OptionsColumnEditForm OptionsEditForm { get; } = new OptionsColumnEditForm();
        public Type UnboundDataType { get; set; }
        public void Group() { GroupIndex = View == null ? 0 : View.Columns.Count(c => c.GroupIndex >= 0); }
        public void UnGroup() { GroupIndex = -1; }
        /// <summary>Caption, or when it is empty the field name with a space before each part that starts with a capital ("TotEnMet" reads "Tot En Met", "AuditID" "Audit ID").</summary>
        public string GetCaption() { return string.IsNullOrEmpty(Caption) ? System.Text.RegularExpressions.Regex.Replace(FieldName ?? "", @"(?<=[\p{Ll}\d])(?=\p{Lu})|(?<=\p{Lu})(?=\p{Lu}\p{Ll})", " ") : Caption; }
        public string GetTextCaption() { return GetCaption(); }

        public bool Visible
        {
            get { return visible; }
            set { if (visible == value) return; visible = value; if (value && visibleIndex < 0) visibleIndex = View == null ? 0 : View.VisibleColumnsInOrder.Length; if (!value) visibleIndex = -1; Changed(); }
        }
        public int VisibleIndex
        {
            get { return visibleIndex; }
            set { visibleIndex = value; visible = value >= 0; Changed(); }
        }
        public ColumnSortOrder SortOrder
        {
            get { return sortOrder; }
            set
            {
                sortOrder = value;
                if (value == ColumnSortOrder.None) sortIndex = -1;
                else if (sortIndex < 0) sortIndex = View == null ? 0 : View.Columns.Count(c => c != this && c.sortIndex >= 0);
                Changed();
            }
        }
        public int SortIndex { get { return sortIndex; } set { sortIndex = value; if (value < 0) sortOrder = ColumnSortOrder.None; else if (sortOrder == ColumnSortOrder.None) sortOrder = ColumnSortOrder.Ascending; Changed(); } }
        public int GroupIndex { get { return groupIndex; } set { groupIndex = value; Changed(); } }

        void Changed() { View?.ColumnChanged(); }

        /// <summary>Formats a value with DisplayFormat ("{0:d}", "n2" or a plain format string).</summary>
        internal string FormatValue(object value)
        {
            if (value == null || value is DBNull) return "";
            var f = DisplayFormat.FormatString;
            if (string.IsNullOrEmpty(f)) return Convert.ToString(value, CultureInfo.CurrentCulture);
            if (f.Contains("{0")) return string.Format(CultureInfo.CurrentCulture, f, value);
            return value is IFormattable fm ? fm.ToString(f, CultureInfo.CurrentCulture) : value.ToString();
        }

        /// <summary>
        /// Empty in this stub, so the width stays as it is, unlike DevExpress, which resizes the
        /// column to fit its header and cell text.
        /// </summary>
        public void BestFit() { }
        public override string ToString() { return GetCaption(); }
    }
}
