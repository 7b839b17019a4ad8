using DevExpress.Utils;

namespace DevExpress.XtraCharts
{
    /// <summary>Settings a series shares with the series template: data members, view, scale and labels.</summary>
    public class SeriesBase
    {
        SeriesViewBase view = new SideBySideBarSeriesView();
        public string ArgumentDataMember { get; set; }
        public ValueDataMemberCollection ValueDataMembers { get; } = new ValueDataMemberCollection();
        public string ValueDataMembersSerializable { get { return string.Join(";", ValueDataMembers); } set { ValueDataMembers.Clear(); if (!string.IsNullOrEmpty(value)) ValueDataMembers.AddRange(value.Split(';')); } }
        public string SeriesDataMember { get; set; }
        public ScaleType ArgumentScaleType { get; set; }
        public ScaleType ValueScaleType { get; set; }
        public DefaultBoolean LabelsVisibility { get; set; }
        public SeriesLabelBase Label { get; } = new SeriesLabelBase();
        public SeriesViewBase View { get { return view; } set { view = value; } }
        public ViewType ViewType { get; private set; } = ViewType.Bar;
        public bool Visible { get; set; } = true;

        /// <summary>Switches the view to one of the given kind.</summary>
        public void ChangeView(ViewType viewType)
        {
            ViewType = viewType;
            // Only bar kinds get a bar view here; other kinds get a plain SeriesViewBase, unlike
            // the library, which gives each kind its own view class.
            view = SeriesViewBase.Create(viewType);
        }

        internal void CopyTo(SeriesBase s)
        {
            s.ArgumentDataMember = ArgumentDataMember;
            s.ValueDataMembers.AddRange(ValueDataMembers.ToArray());
            s.ArgumentScaleType = ArgumentScaleType;
            s.ValueScaleType = ValueScaleType;
            s.LabelsVisibility = LabelsVisibility;
            s.Label.TextPattern = Label.TextPattern;
            s.ChangeView(ViewType);
        }
    }
}
