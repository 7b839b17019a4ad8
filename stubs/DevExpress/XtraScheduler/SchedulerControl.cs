/*
 * Each view type, including the day, week and month views, is drawn and hit-tested here with one
 * layout: a row per resource and a column per day from Start, with whole-day drags and resizes.
 * The DevExpress control draws each view type with its own layout, such as time rulers in a day
 * view.
 */
using System;
using System.Collections.Generic;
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
        DevExpress.Utils.ToolTipController toolTipController;
        /// <summary>The controller serves this control: its GetActiveObjectInfo and BeforeShow handlers run as the mouse moves over it.</summary>
        public DevExpress.Utils.ToolTipController ToolTipController
        {
            get { return toolTipController; }
            set
            {
                if (toolTipController != null) { toolTipController.RemoveClientControl(this); toolTipController.GetActiveObjectInfo -= OnToolTipInfo; }
                toolTipController = value;
                if (value != null) { value.AddClientControl(this); value.GetActiveObjectInfo += OnToolTipInfo; }
            }
        }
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
        /// <summary>
        /// A service added through AddService wins here. Only when this control's own container has
        /// none does the call fall back to the component site.
        /// </summary>
        public new object GetService(Type serviceType) { return services.GetService(serviceType) ?? base.GetService(serviceType); }
        /// <summary>Opens the edit form for a new appointment over the selected interval and resource.</summary>
        public void CreateAppointment(bool allDay, bool recurring)
        {
            var a = new Appointment { Start = SelectedInterval.Start, End = SelectedInterval.End, AllDay = allDay, Type = recurring ? AppointmentType.Pattern : AppointmentType.Normal, ResourceId = SelectedResource?.Id ?? EmptyResourceId.Id };
            ShowEditAppointmentForm(a);
        }
        /// <summary>
        /// Nothing happens here, whereas DevExpress opens its print options dialog.
        /// </summary>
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

        /// <summary>
        /// Both calls do nothing here, unlike DevExpress, which holds back initialization until
        /// EndInit.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() { }
        /// <summary>
        /// This only suspends layout, so painting still goes on between the two calls. DevExpress
        /// holds back redraws until EndUpdate.
        /// </summary>
        public void BeginUpdate() { SuspendLayout(); }
        public void EndUpdate() { ResumeLayout(); Invalidate(); }
        public void RefreshData() { storage?.RefreshData(); Invalidate(); }
        public void GoToToday() { Start = DateTime.Today; }
        public void GoToDate(DateTime date) { Start = date.Date; }
        public void GoToDate(DateTime date, SchedulerViewType viewType) { ActiveViewType = viewType; GoToDate(date); }
        /// <summary>
        /// This only raises EditAppointmentFormShowing and never opens a form. DevExpress shows its
        /// appointment edit form unless a handler takes over.
        /// </summary>
        public void ShowEditAppointmentForm(Appointment apt) { EditAppointmentFormShowing?.Invoke(this, new AppointmentFormEventArgs(apt)); }
        /// <summary>
        /// Both calls do nothing here, while DevExpress opens a print preview or prints the
        /// scheduler.
        /// </summary>
        public void ShowPrintPreview() { }
        public void Print() { }

        // ---- layout: a header row per enabled time scale, one line per resource of the page, one cell per day from Start ----
        const int ScaleHeaderHeight = 20, ResourceWidth = 120, DefaultRowHeight = 24;
        TimelineView Timeline { get { return ActiveView as TimelineView; } }
        TimeScale DayScale { get { return Timeline?.Scales.FirstOrDefault(x => x is TimeScaleDay); } }
        /// <summary>A timeline's day columns are as wide as its day scale; other views share the width among their days.</summary>
        float DayWidth { get { var d = DayScale; return d != null ? Math.Max(8, d.Width) : Math.Max(1f, (Width - ResourceWidth) / (float)Math.Max(1, ActiveView.VisibleDays)); } }
        int DayCount { get { return Math.Max(1, (int)Math.Ceiling((Width - ResourceWidth) / DayWidth)); } }
        TimeScale[] HeaderScales()
        {
            var scales = Timeline?.Scales.Where(x => x.Enabled && x.Visible && x.Unit >= TimeSpan.FromDays(1)).ToArray();
            return scales != null && scales.Length > 0 ? scales : new TimeScale[] { DayScale ?? new TimeScaleDay() };
        }
        int HeaderHeight { get { return HeaderScales().Length * ScaleHeaderHeight; } }
        int RowHeight { get { var t = Timeline; return t != null && t.ResourcesPerPage > 0 ? Math.Max(16, (Height - HeaderHeight) / t.ResourcesPerPage) : DefaultRowHeight; } }
        internal TimeInterval VisibleInterval { get { return new TimeInterval(start, start.AddDays(DayCount)); } }

        /// <summary>The filtered resources on the page: from the timeline's first visible resource, as many as ResourcesPerPage.</summary>
        internal Resource[] PageResources()
        {
            var all = storage == null ? new Resource[0] : storage.VisibleResources().ToArray();
            var t = Timeline;
            if (t == null) return all;
            var page = all.Skip(Math.Max(0, Math.Min(t.FirstVisibleResourceIndex, all.Length - 1)));
            return (t.ResourcesPerPage > 0 ? page.Take(t.ResourcesPerPage) : page).ToArray();
        }

        /// <summary>The header cells of each scale: one per unit of the scale (day, week, month, year) over the visible days.</summary>
        List<TimeScaleHeader> Headers()
        {
            var result = new List<TimeScaleHeader>();
            float dw = DayWidth; var end = start.AddDays(DayCount); int row = 0;
            foreach (var scale in HeaderScales())
            {
                for (var from = start; from < end;)
                {
                    var unit = scale.Floor(from); var next = unit;
                    do next = next.AddDays(1); while (scale.Floor(next) == unit);
                    int left = ResourceWidth + (int)((from - start).TotalDays * dw), right = ResourceWidth + (int)(((next < end ? next : end) - start).TotalDays * dw);
                    result.Add(new TimeScaleHeader { Scale = scale, Interval = new TimeInterval(unit, next), Caption = unit.ToString(CaptionFormat(scale)), Bounds = new Rectangle(left, row * ScaleHeaderHeight, right - left, ScaleHeaderHeight) });
                    from = next;
                }
                row++;
            }
            return result;
        }
        static string CaptionFormat(TimeScale scale)
        {
            if (!string.IsNullOrEmpty(scale.DisplayFormat)) return scale.DisplayFormat;
            return scale is TimeScaleYear ? "yyyy" : scale is TimeScaleQuarter || scale is TimeScaleMonth ? "MMMM yyyy" : scale is TimeScaleWeek ? "d MMM" : "ddd d";
        }

        static bool SameResource(Appointment a, Resource r) { return a.ResourceIds.Any(id => Equals(id, r.Id) || (id != null && r.Id != null && id.ToString() == r.Id.ToString())); }

        Rectangle AppointmentBounds(Appointment a, int row)
        {
            float dw = DayWidth;
            double from = Math.Max(0, (a.Start - start).TotalDays), to = Math.Min(DayCount, (a.End - start).TotalDays);
            return new Rectangle(ResourceWidth + (int)(from * dw), HeaderHeight + row * RowHeight + 2, Math.Max(2, (int)((to - from) * dw)), RowHeight - 4);
        }

        // what the last paint showed, for hit tests between paints
        List<TimeScaleHeader> paintedHeaders;
        readonly List<AppointmentViewInfo> paintedAppointments = new List<AppointmentViewInfo>();

        /// <summary>Which header, resource and day lie at a point (client coordinates), and which appointment unless layoutOnly.</summary>
        internal SchedulerHitInfo HitTest(Point p, bool layoutOnly = false)
        {
            var hit = new SchedulerHitInfo { HitPoint = p, HitTest = SchedulerHitTest.None };
            if (p.Y < HeaderHeight)
            {
                var header = (paintedHeaders ?? Headers()).FirstOrDefault(h => h.Bounds.Contains(p));
                if (header != null) { hit.HitTest = SchedulerHitTest.HorizontalScaleHeader; hit.ViewInfo = header; hit.Interval = header.Interval; }
                return hit;
            }
            var resources = PageResources();
            int row = (p.Y - HeaderHeight) / RowHeight;
            var res = row >= 0 && row < resources.Length ? resources[row] : null;
            var day = start.AddDays(Math.Floor((p.X - ResourceWidth) / DayWidth));
            hit.Resource = res; hit.Interval = new TimeInterval(day, day.AddDays(1));
            if (res == null) return hit;
            if (p.X < ResourceWidth) { hit.HitTest = SchedulerHitTest.ResourceHeader; hit.ViewInfo = new SchedulerHeader { Resource = res, Caption = res.Caption, Interval = VisibleInterval }; return hit; }
            hit.HitTest = SchedulerHitTest.Cell;
            hit.ViewInfo = new TimeCell { Resource = res, Interval = hit.Interval, ParentCell = new SelectableIntervalViewInfo { Resource = res, ParentLine = res.Row }, ParentLine = res.Row };
            if (!layoutOnly)
                foreach (var vi in paintedAppointments)
                    if (vi.Bounds.Contains(p)) { hit.ViewInfo = vi; hit.HitTest = SchedulerHitTest.AppointmentContent; }
            return hit;
        }

        // ---- mouse: the mouse handler service (which a program may wrap) gets each event and hands it back to the control ----
        IMouseHandlerService MouseService { get { return GetService(typeof(IMouseHandlerService)) as IMouseHandlerService; } }
        protected override void OnMouseWheel(MouseEventArgs e) { base.OnMouseWheel(e); MouseService?.OnMouseWheel(new DevExpress.Portable.Input.PortableMouseEventArgs(e)); }
        protected override void OnMouseDown(MouseEventArgs e) { base.OnMouseDown(e); MouseService?.OnMouseDown(new DevExpress.Portable.Input.PortableMouseEventArgs(e)); }
        protected override void OnMouseMove(MouseEventArgs e) { base.OnMouseMove(e); MouseService?.OnMouseMove(new DevExpress.Portable.Input.PortableMouseEventArgs(e)); }
        protected override void OnMouseUp(MouseEventArgs e) { base.OnMouseUp(e); MouseService?.OnMouseUp(new DevExpress.Portable.Input.PortableMouseEventArgs(e)); }

        enum Gesture { None, Drag, Resize }
        Appointment pressed, preview; Point pressPoint; ResizedSide? pressedEdge; Gesture gesture; DataObject dragData;

        /// <summary>Selects what was pressed; a left press on an appointment may start a drag (on its body) or a resize (on an edge).</summary>
        internal void HandleMouseDown(DevExpress.Portable.Input.PortableMouseEventArgs e)
        {
            var p = new Point(e.X, e.Y);
            var hit = HitTest(p);
            var avi = hit.ViewInfo as AppointmentViewInfo;
            pressed = e.Button == MouseButtons.Left ? avi?.Appointment : null; pressPoint = p; gesture = Gesture.None;
            pressedEdge = avi == null ? (ResizedSide?)null : p.X - avi.Bounds.Left <= 4 ? ResizedSide.AtStartTime : avi.Bounds.Right - p.X <= 4 ? ResizedSide.AtEndTime : (ResizedSide?)null;
            if (hit.Resource != null) { SelectedResource = hit.Resource; SelectedInterval = hit.Interval; }
            SelectedAppointments.Clear();
            if (avi != null) SelectedAppointments.Add(avi.Appointment);
            SelectionChanged?.Invoke(this, EventArgs.Empty);
            // A menu is only built here when PopupMenuShowing has a handler, and it only shows if
            // a handler leaves items in it. DevExpress shows its default context menu even with no
            // handler.
            if (e.Button == MouseButtons.Right && PopupMenuShowing != null)
            {
                var menu = new SchedulerPopupMenu(avi != null ? SchedulerMenuItemId.AppointmentMenu : SchedulerMenuItemId.DefaultMenu);
                PopupMenuShowing(this, new PopupMenuShowingEventArgs(menu));
                if (menu.Items.Count > 0) menu.Show(this, p);
            }
            Invalidate();
        }

        /// <summary>
        /// Moving a pressed appointment past the drag distance starts a drag (AllowAppointmentDrag, then the control's DragEnter
        /// with the SchedulerDragData) or, from an edge, a resize (AllowAppointmentResize); further moves raise DragOver and
        /// AppointmentDrag, or AppointmentResizing, with the appointment as it would be dropped there.
        /// </summary>
        internal void HandleMouseMove(DevExpress.Portable.Input.PortableMouseEventArgs e)
        {
            if (pressed == null || e.Button != MouseButtons.Left) return;
            var p = new Point(e.X, e.Y);
            if (gesture == Gesture.None)
            {
                if (Math.Abs(p.X - pressPoint.X) < SystemInformation.DragSize.Width && Math.Abs(p.Y - pressPoint.Y) < SystemInformation.DragSize.Height) return;
                if (pressedEdge.HasValue && OptionsCustomization.AllowAppointmentResize != UsedAppointmentType.None && Allow(AllowAppointmentResize, pressed)) gesture = Gesture.Resize;
                else if (!pressedEdge.HasValue && OptionsCustomization.AllowAppointmentDrag != UsedAppointmentType.None && Allow(AllowAppointmentDrag, pressed))
                {
                    gesture = Gesture.Drag;
                    dragData = new DataObject(new SchedulerDragData(pressed));
                    OnDragEnter(DragArgs(pressPoint));
                }
                else { pressed = null; return; }
            }
            if (gesture == Gesture.Drag)
            {
                OnDragOver(DragArgs(p));
                SchedulerHitInfo hit;
                var edited = DragTarget(pressed, p, out hit);
                var args = new AppointmentDragEventArgs(pressed, edited, hit.Interval, hit.Resource);
                AppointmentDrag?.Invoke(this, args);
                preview = args.Allow ? edited : null;
            }
            else preview = ResizeTarget(pressed, p);
            Invalidate(); Update();
        }

        /// <summary>
        /// Releasing a drag raises the control's DragDrop (a handler may refuse with Effect None), then AppointmentDrag and
        /// AppointmentDrop, and moves the appointment (dates and resource) into its data row; releasing a resize raises
        /// AppointmentResized, and the new interval is kept unless a handler took it (Handled).
        /// </summary>
        internal void HandleMouseUp(DevExpress.Portable.Input.PortableMouseEventArgs e)
        {
            var source = pressed; var done = gesture; pressed = null; gesture = Gesture.None;
            if (source == null || done == Gesture.None) return;
            preview = null;
            var p = new Point(e.X, e.Y);
            if (done == Gesture.Drag)
            {
                var drop = DragArgs(p);
                OnDragDrop(drop);
                if (drop.Effect != DragDropEffects.None)
                {
                    SchedulerHitInfo hit;
                    var edited = DragTarget(source, p, out hit);
                    var args = new AppointmentDragEventArgs(source, edited, hit.Interval, hit.Resource);
                    AppointmentDrag?.Invoke(this, args);
                    if (args.Allow) { AppointmentDrop?.Invoke(this, args); if (!args.Handled) Apply(source, edited); }
                }
            }
            else
            {
                var args = new AppointmentResizeEventArgs(source, ResizeTarget(source, p), pressedEdge.Value);
                AppointmentResized?.Invoke(this, args);
                if (args.Allow && !args.Handled) Apply(source, args.EditedAppointment);
            }
            Invalidate();
        }

        DragEventArgs DragArgs(Point client)
        {
            var screen = PointToScreen(client);
            return new DragEventArgs(dragData, 0, screen.X, screen.Y, DragDropEffects.Move | DragDropEffects.Copy, DragDropEffects.Move);
        }

        /// <summary>The appointment moved by whole days as far as the mouse went, onto the resource under it when moves between resources are allowed.</summary>
        Appointment DragTarget(Appointment source, Point p, out SchedulerHitInfo hit)
        {
            hit = HitTest(p, true);
            // Drags move in whole days here, by the mouse's distance divided by the day width and
            // rounded. DevExpress snaps to the active view's own cells, such as time slots in a
            // day view.
            var shift = TimeSpan.FromDays(Math.Round((p.X - pressPoint.X) / DayWidth));
            var edited = source.Copy();
            edited.Start = source.Start + shift; edited.End = source.End + shift;
            if (hit.Resource != null && !SameResource(source, hit.Resource) && OptionsCustomization.AllowAppointmentDragBetweenResources != UsedAppointmentType.None && Allow(AllowAppointmentDragBetweenResources, source))
                edited.ResourceId = hit.Resource.Id;
            return edited;
        }

        /// <summary>The appointment with the pressed edge on the day boundary nearest the mouse, after the AppointmentResizing handlers.</summary>
        Appointment ResizeTarget(Appointment source, Point p)
        {
            // A resize edge always lands on a whole-day boundary here, whatever the view.
            var edge = start.AddDays(Math.Round((p.X - ResourceWidth) / DayWidth));
            var edited = source.Copy();
            if (pressedEdge == ResizedSide.AtStartTime) { if (edge < source.End) edited.Start = edge; }
            else if (edge > source.Start) edited.End = edge;
            var args = new AppointmentResizeEventArgs(source, edited, pressedEdge.Value);
            AppointmentResizing?.Invoke(this, args);
            return args.Allow ? args.EditedAppointment : source.Copy();
        }

        void Apply(Appointment target, Appointment edited)
        {
            target.Start = edited.Start; target.End = edited.End; target.ResourceIds.Clear();
            foreach (var id in edited.ResourceIds) target.ResourceIds.Add(id);
            storage?.Appointments.WriteBack(target);
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            var hit = HitTest(e.Location);
            var apt = (hit.ViewInfo as AppointmentViewInfo)?.Appointment;
            if (apt == null && hit.Resource != null) apt = new Appointment { Start = hit.Interval.Start, End = hit.Interval.End, ResourceId = hit.Resource.Id };
            if (apt != null) ShowEditAppointmentForm(apt);
        }

        /// <summary>
        /// The tool tip under the mouse when the program's GetActiveObjectInfo handlers gave none: over an appointment, its
        /// flyout (subject, start and end as the CustomizeAppointmentFlyout handlers choose).
        /// </summary>
        void OnToolTipInfo(object sender, DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs e)
        {
            if (e.SelectedControl != this || e.Info != null || !OptionsCustomization.AllowDisplayAppointmentFlyout) return;
            var a = (HitTest(e.ControlMousePosition).ViewInfo as AppointmentViewInfo)?.Appointment;
            if (a == null) return;
            var f = new CustomizeAppointmentFlyoutEventArgs(a) { Subject = a.Subject };
            CustomizeAppointmentFlyout?.Invoke(this, f);
            if (f.Cancel) return;
            var text = new System.Text.StringBuilder();
            if (f.ShowSubject) text.AppendLine(f.Subject);
            if (f.ShowStartDate) text.AppendLine(a.Start.ToString("g"));
            if (f.ShowEndDate && OptionsFlyout.ShowEndDate) text.AppendLine(a.End.ToString("g"));
            if (f.ShowLocation && !string.IsNullOrEmpty(a.Location)) text.AppendLine(a.Location);
            e.Info = new DevExpress.Utils.ToolTipControlInfo(a, text.ToString().TrimEnd());
        }

        /// <summary>Paints the scale headers, the resource captions, the day cells and the appointments as bars, each through its custom-draw event.</summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            paintedAppointments.Clear();
            paintedHeaders = Headers();
            foreach (var h in paintedHeaders)
            {
                var cd = new CustomDrawObjectEventArgs(g, h.Bounds, h);
                CustomDrawDayHeader?.Invoke(this, cd);
                if (cd.Handled) continue;
                g.DrawRectangle(Pens.Gray, h.Bounds);
                using (var f = new Font(h.CaptionAppearance.Font, h.CaptionAppearance.FontStyleDelta)) TextRenderer.DrawText(g, h.Caption, f, h.Bounds, ForeColor);
            }
            var resources = PageResources();
            var interval = VisibleInterval;
            var appointments = storage == null ? new AppointmentBaseCollection() : storage.GetAppointments(interval);
            // while dragged or resized, an appointment shows (and is hit) where it would be dropped
            var shown = appointments.Select(x => x == pressed && preview != null ? preview : x).ToList();
            for (int i = 0; i < resources.Length; i++)
            {
                var rr = new Rectangle(0, HeaderHeight + i * RowHeight, ResourceWidth, RowHeight);
                var cd = new CustomDrawObjectEventArgs(g, rr, new SchedulerHeader { Caption = resources[i].Caption, Resource = resources[i], Interval = interval, Bounds = rr });
                CustomDrawResourceHeader?.Invoke(this, cd);
                if (!cd.Handled) { g.DrawRectangle(Pens.Gray, rr); TextRenderer.DrawText(g, resources[i].Caption, Font, rr, ForeColor, TextFormatFlags.Left | TextFormatFlags.VerticalCenter); }
                for (int d = 0; d < DayCount; d++)
                {
                    var line = new SelectableIntervalViewInfo { Resource = resources[i], ParentLine = resources[i].Row };
                    var day = new TimeInterval(start.AddDays(d), start.AddDays(d + 1));
                    var cell = new TimeCell { Resource = resources[i], Interval = day, Bounds = new Rectangle(ResourceWidth + (int)(d * DayWidth), rr.Y, (int)DayWidth, RowHeight), ParentCell = line, ParentLine = resources[i].Row, Selected = resources[i] == SelectedResource && SelectedInterval.IntersectsWith(day) };
                    var tc = new CustomDrawObjectEventArgs(g, cell.Bounds, cell);
                    CustomDrawTimeCell?.Invoke(this, tc);
                    if (tc.Handled) continue;
                    if (cell.Selected) g.FillRectangle(SystemBrushes.Highlight, cell.Bounds);
                    g.DrawRectangle(Pens.Gainsboro, cell.Bounds);
                }
                foreach (var a in shown.Where(x => SameResource(x, resources[i])))
                {
                    var vi = new AppointmentViewInfo(a) { Bounds = AppointmentBounds(a, i), Resource = resources[i] };
                    paintedAppointments.Add(vi);
                    vi.Appearance.BackColor = resources[i].Color.IsEmpty ? Color.LightSteelBlue : resources[i].Color;
                    AppointmentViewInfoCustomizing?.Invoke(this, new AppointmentViewInfoCustomizingEventArgs(vi));
                    InitAppointmentImages?.Invoke(this, new AppointmentImagesEventArgs(a, vi));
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
