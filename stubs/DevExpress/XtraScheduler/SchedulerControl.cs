using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraScheduler.Drawing;

namespace DevExpress.XtraScheduler
{
    /// <summary>Shows the resources and appointments of its storage as a plain timeline: one line per resource, one column per day from Start.</summary>
    public class SchedulerControl : Control, ISupportInitialize
    {
        SchedulerDataStorage storage;
        SchedulerViewType activeViewType = SchedulerViewType.Day;
        DateTime start = DateTime.Today;

        public SchedulerControl()
        {
            Views = new SchedulerViewRepository(this);
            DoubleBuffered = true;
            SelectedInterval = new TimeInterval(DateTime.Today, DateTime.Today.AddDays(1));
            services.AddService(typeof(IMouseHandlerService), new SchedulerMouseHandlerService(this));
        }

        public SchedulerDataStorage DataStorage { get { return storage; } set { if (storage != null) storage.Changed -= OnStorageChanged; storage = value; if (value != null) value.Changed += OnStorageChanged; Invalidate(); } }
        public SchedulerStorage Storage { get { return storage as SchedulerStorage; } set { DataStorage = value; } }
        void OnStorageChanged(object sender, EventArgs e) { Invalidate(); }

        public SchedulerViewRepository Views { get; private set; }
        public DayView DayView { get { return Views.DayView; } }
        public WorkWeekView WorkWeekView { get { return Views.WorkWeekView; } }
        public WeekView WeekView { get { return Views.WeekView; } }
        public MonthView MonthView { get { return Views.MonthView; } }
        public TimelineView TimelineView { get { return Views.TimelineView; } }
        public GanttView GanttView { get { return Views.GanttView; } }
        public SchedulerOptionsCustomization OptionsCustomization { get; } = new SchedulerOptionsCustomization();
        public SchedulerOptionsView OptionsView { get; } = new SchedulerOptionsView();
        public SchedulerOptionsBehavior OptionsBehavior { get; } = new SchedulerOptionsBehavior();
        public WorkDaysCollection WorkDays { get; } = new WorkDaysCollection();
        public SchedulerColorSchemaCollection ResourceColorSchemas { get; } = new SchedulerColorSchemaCollection();
        public SchedulerGroupType GroupType { get; set; }
        public object MenuManager { get; set; }
        public DevExpress.Utils.ToolTipController ToolTipController { get; set; }
        public TimeInterval SelectedInterval { get; private set; }
        public Resource SelectedResource { get; private set; }
        public AppointmentBaseCollection SelectedAppointments { get; } = new AppointmentBaseCollection();
        public SchedulerAppearance Appearance { get; } = new SchedulerAppearance();
        public DateNavigationBarOptions DateNavigationBar { get; } = new DateNavigationBarOptions();
        public SchedulerOptionsFlyout OptionsFlyout { get; } = new SchedulerOptionsFlyout();
        public DevExpress.Utils.OptionsLayoutBase OptionsLayout { get; } = new DevExpress.Utils.OptionsLayoutBase();
        public SchedulerOptionsRangeControl OptionsRangeControl { get; } = new SchedulerOptionsRangeControl();
        readonly System.ComponentModel.Design.ServiceContainer services = new System.ComponentModel.Design.ServiceContainer();
        public void AddService(Type serviceType, object serviceInstance) { services.AddService(serviceType, serviceInstance); }
        public void RemoveService(Type serviceType) { services.RemoveService(serviceType); }
        public new object GetService(Type serviceType) { return services.GetService(serviceType) ?? base.GetService(serviceType); }
        /// <summary>Opens the edit form for a new appointment over the selected interval and resource.</summary>
        public void CreateAppointment(bool allDay, bool recurring)
        {
            var a = new Appointment { Start = SelectedInterval.Start, End = SelectedInterval.End, AllDay = allDay, Type = recurring ? AppointmentType.Pattern : AppointmentType.Normal, ResourceId = SelectedResource?.Id ?? EmptyResourceId.Id };
            ShowEditAppointmentForm(a);
        }
        public void ShowPrintOptionsForm() { }

        public SchedulerViewType ActiveViewType
        {
            get { return activeViewType; }
            set
            {
                if (activeViewType == value) return;
                var e = new ActiveViewChangingEventArgs(Views.Get(activeViewType), Views.Get(value));
                ActiveViewChanging?.Invoke(this, e);
                if (e.Cancel) return;
                activeViewType = value; ActiveViewChanged?.Invoke(this, EventArgs.Empty); Invalidate();
            }
        }
        public SchedulerViewBase ActiveView { get { return Views.Get(activeViewType); } }

        public DateTime Start
        {
            get { return start; }
            set { start = value; VisibleIntervalChanged?.Invoke(this, EventArgs.Empty); Invalidate(); }
        }

        public event EventHandler<ActiveViewChangingEventArgs> ActiveViewChanging;
        public event EventHandler ActiveViewChanged;
        public event EventHandler VisibleIntervalChanged;
        public event EventHandler SelectionChanged;
        public event EventHandler<AppointmentOperationEventArgs> AllowAppointmentDrag;
        public event EventHandler<AppointmentOperationEventArgs> AllowAppointmentDragBetweenResources;
        public event EventHandler<AppointmentOperationEventArgs> AllowAppointmentResize;
        public event EventHandler<AppointmentOperationEventArgs> AllowAppointmentDelete;
        public event EventHandler<AppointmentDragEventArgs> AppointmentDrag;
        public event EventHandler<AppointmentDragEventArgs> AppointmentDrop;
        public event EventHandler<AppointmentResizeEventArgs> AppointmentResizing;
        public event EventHandler<AppointmentResizeEventArgs> AppointmentResized;
        public event EventHandler<AppointmentViewInfoCustomizingEventArgs> AppointmentViewInfoCustomizing;
        public event EventHandler<AppointmentImagesEventArgs> InitAppointmentImages;
        public event EventHandler<CustomDrawObjectEventArgs> CustomDrawAppointment;
        public event EventHandler<CustomDrawObjectEventArgs> CustomDrawAppointmentBackground;
        public event EventHandler<CustomDrawObjectEventArgs> CustomDrawDayHeader;
        public event EventHandler<CustomDrawObjectEventArgs> CustomDrawResourceHeader;
        public event EventHandler<CustomDrawObjectEventArgs> CustomDrawTimeCell;
        public event EventHandler<CustomizeAppointmentFlyoutEventArgs> CustomizeAppointmentFlyout;
        public event EventHandler<AppointmentFormEventArgs> EditAppointmentFormShowing;
        public event EventHandler<MoreButtonClickedEventArgs> MoreButtonClicked;
        public event EventHandler<PopupMenuShowingEventArgs> PopupMenuShowing;

        public void BeginInit() { }
        public void EndInit() { }
        public void BeginUpdate() { SuspendLayout(); }
        public void EndUpdate() { ResumeLayout(); Invalidate(); }
        public void RefreshData() { storage?.RefreshData(); Invalidate(); }
        public void GoToToday() { Start = DateTime.Today; }
        public void GoToDate(DateTime date) { Start = date.Date; }
        public void GoToDate(DateTime date, SchedulerViewType viewType) { ActiveViewType = viewType; GoToDate(date); }
        public void ShowEditAppointmentForm(Appointment apt) { EditAppointmentFormShowing?.Invoke(this, new AppointmentFormEventArgs(apt)); }
        public void ShowPrintPreview() { }
        public void Print() { }

        int DayCount { get { return Math.Max(1, ActiveView.VisibleDays); } }
        const int HeaderHeight = 20, ResourceWidth = 120, RowHeight = 24;

        Resource[] VisibleResources() { return storage == null ? new Resource[0] : storage.VisibleResources().ToArray(); }

        /// <summary>Which resource and day lie at a point of the timeline, and which appointment if any.</summary>
        internal SchedulerHitInfo HitTest(Point p)
        {
            var resources = VisibleResources();
            int row = (p.Y - HeaderHeight) / RowHeight;
            float dayWidth = Math.Max(1f, (Width - ResourceWidth) / (float)DayCount);
            var day = start.AddDays(Math.Floor((p.X - ResourceWidth) / dayWidth));
            var res = row >= 0 && row < resources.Length ? resources[row] : null;
            var hit = new SchedulerHitInfo { HitPoint = p, Resource = res, Interval = new TimeInterval(day, day.AddDays(1)) };
            if (res != null && storage != null)
                foreach (var a in storage.GetAppointments(new TimeInterval(start, start.AddDays(DayCount))))
                    if (SameResource(a, res) && AppointmentBounds(a, row, dayWidth).Contains(p)) { hit.ViewInfo = new AppointmentViewInfo(a); hit.HitTest = SchedulerHitTest.AppointmentContent; }
            if (hit.ViewInfo == null) { hit.HitTest = res == null ? SchedulerHitTest.None : SchedulerHitTest.Cell; if (res != null) hit.ViewInfo = new TimeCell { Resource = res, Interval = hit.Interval }; }
            return hit;
        }

        static bool SameResource(Appointment a, Resource r) { return Equals(a.ResourceId, r.Id) || (a.ResourceId != null && r.Id != null && a.ResourceId.ToString() == r.Id.ToString()); }

        Rectangle AppointmentBounds(Appointment a, int row, float dayWidth)
        {
            double from = Math.Max(0, (a.Start - start).TotalDays), to = Math.Min(DayCount, (a.End - start).TotalDays);
            return new Rectangle(ResourceWidth + (int)(from * dayWidth), HeaderHeight + row * RowHeight + 2, Math.Max(2, (int)((to - from) * dayWidth)), RowHeight - 4);
        }

        Appointment dragged; Point dragFrom;

        /// <summary>Dropping a dragged appointment moves it by whole days (and to the resource under the mouse) when the Allow handlers and AppointmentDrag agree.</summary>
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            var source = dragged; dragged = null;
            if (source == null || e.Button != MouseButtons.Left || Math.Abs(e.X - dragFrom.X) + Math.Abs(e.Y - dragFrom.Y) < 5) return;
            if (OptionsCustomization.AllowAppointmentDrag == UsedAppointmentType.None || !Allow(AllowAppointmentDrag, source)) return;
            var hit = HitTest(e.Location);
            float dayWidth = Math.Max(1f, (Width - ResourceWidth) / (float)DayCount);
            var shift = TimeSpan.FromDays(Math.Round((e.X - dragFrom.X) / dayWidth));
            var resource = hit.Resource;
            bool otherResource = resource != null && !SameResource(source, resource);
            if (otherResource && (OptionsCustomization.AllowAppointmentDragBetweenResources == UsedAppointmentType.None || !Allow(AllowAppointmentDragBetweenResources, source))) resource = null;
            var edited = source.Copy();
            edited.Start = source.Start + shift; edited.End = source.End + shift;
            if (resource != null) edited.ResourceId = resource.Id;
            var args = new AppointmentDragEventArgs(source, edited, hit.Interval, resource);
            AppointmentDrag?.Invoke(this, args);
            if (!args.Allow) return;
            source.Start = edited.Start; source.End = edited.End; source.ResourceId = edited.ResourceId;
            storage?.Appointments.WriteBack(source);
            AppointmentDrop?.Invoke(this, args);
            Invalidate();
        }

        /// <summary>The wheel goes to the registered mouse handler service.</summary>
        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            (GetService(typeof(IMouseHandlerService)) as IMouseHandlerService)?.OnMouseWheel(new DevExpress.Portable.Input.PortableMouseEventArgs(e));
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            var hit = HitTest(e.Location);
            dragged = e.Button == MouseButtons.Left ? (hit.ViewInfo as AppointmentViewInfo)?.Appointment : null;
            dragFrom = e.Location;
            SelectedResource = hit.Resource;
            SelectedInterval = hit.Interval;
            SelectedAppointments.Clear();
            if (hit.ViewInfo is AppointmentViewInfo avi) SelectedAppointments.Add(avi.Appointment);
            SelectionChanged?.Invoke(this, EventArgs.Empty);
            if (e.Button == MouseButtons.Right && PopupMenuShowing != null)
            {
                var menu = new SchedulerPopupMenu(hit.ViewInfo is AppointmentViewInfo ? SchedulerMenuItemId.AppointmentMenu : SchedulerMenuItemId.DefaultMenu);
                var args = new PopupMenuShowingEventArgs(menu);
                PopupMenuShowing(this, args);
                if (menu.Items.Count > 0) menu.Show(this, e.Location);
            }
            Invalidate();
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            var hit = HitTest(e.Location);
            var apt = (hit.ViewInfo as AppointmentViewInfo)?.Appointment;
            if (apt == null && hit.Resource != null) apt = new Appointment { Start = hit.Interval.Start, End = hit.Interval.End, ResourceId = hit.Resource.Id };
            if (apt != null) ShowEditAppointmentForm(apt);
        }

        /// <summary>Paints the resource captions, the day headers and the appointments as bars, with the colours the customizing handlers give.</summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            var resources = VisibleResources();
            float dayWidth = Math.Max(1f, (Width - ResourceWidth) / (float)DayCount);
            for (int d = 0; d < DayCount; d++)
            {
                var r = new Rectangle(ResourceWidth + (int)(d * dayWidth), 0, (int)dayWidth, HeaderHeight);
                var cd = new CustomDrawObjectEventArgs(g, r, new SchedulerHeader { Caption = start.AddDays(d).ToString("ddd d") });
                CustomDrawDayHeader?.Invoke(this, cd);
                if (!cd.Handled) { g.DrawRectangle(Pens.Gray, r); TextRenderer.DrawText(g, ((SchedulerHeader)cd.ObjectInfo).Caption, Font, r, ForeColor); }
            }
            var appointments = storage == null ? new AppointmentBaseCollection() : storage.GetAppointments(new TimeInterval(start, start.AddDays(DayCount)));
            for (int i = 0; i < resources.Length; i++)
            {
                var rr = new Rectangle(0, HeaderHeight + i * RowHeight, ResourceWidth, RowHeight);
                var cd = new CustomDrawObjectEventArgs(g, rr, new SchedulerHeader { Caption = resources[i].Caption, Resource = resources[i] });
                CustomDrawResourceHeader?.Invoke(this, cd);
                if (!cd.Handled) { g.DrawRectangle(Pens.Gray, rr); TextRenderer.DrawText(g, resources[i].Caption, Font, rr, ForeColor, TextFormatFlags.Left | TextFormatFlags.VerticalCenter); }
                for (int d = 0; d < DayCount; d++)
                {
                    var line = new SelectableIntervalViewInfo { Resource = resources[i], ParentLine = resources[i].Row };
                    var cell = new TimeCell { Resource = resources[i], Interval = new TimeInterval(start.AddDays(d), start.AddDays(d + 1)), Bounds = new Rectangle(ResourceWidth + (int)(d * dayWidth), rr.Y, (int)dayWidth, RowHeight), ParentCell = line, ParentLine = resources[i].Row };
                    var tc = new CustomDrawObjectEventArgs(g, cell.Bounds, cell);
                    CustomDrawTimeCell?.Invoke(this, tc);
                    if (!tc.Handled) g.DrawRectangle(Pens.Gainsboro, cell.Bounds);
                }
                foreach (var a in appointments.Where(x => SameResource(x, resources[i])))
                {
                    var vi = new AppointmentViewInfo(a) { Bounds = AppointmentBounds(a, i, dayWidth) };
                    vi.Appearance.BackColor = resources[i].Color.IsEmpty ? Color.LightSteelBlue : resources[i].Color;
                    AppointmentViewInfoCustomizing?.Invoke(this, new AppointmentViewInfoCustomizingEventArgs(vi));
                    var images = new AppointmentImagesEventArgs(a, vi);
                    InitAppointmentImages?.Invoke(this, images);
                    var draw = new CustomDrawObjectEventArgs(g, vi.Bounds, vi);
                    CustomDrawAppointment?.Invoke(this, draw);
                    if (draw.Handled) continue;
                    using (var b = new SolidBrush(vi.Appearance.BackColor)) g.FillRectangle(b, vi.Bounds);
                    g.DrawRectangle(SelectedAppointments.Contains(a) ? Pens.Black : Pens.DimGray, vi.Bounds);
                    TextRenderer.DrawText(g, a.Subject, Font, vi.Bounds, vi.Appearance.ForeColor.IsEmpty ? Color.Black : vi.Appearance.ForeColor, TextFormatFlags.Left | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                }
            }
        }

        internal bool Allow(EventHandler<AppointmentOperationEventArgs> handler, Appointment a)
        {
            if (handler == null) return true;
            var e = new AppointmentOperationEventArgs(a);
            handler(this, e);
            return e.Allow;
        }
    }
}
