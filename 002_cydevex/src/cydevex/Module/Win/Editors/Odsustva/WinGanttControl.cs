/*
 * A DevExpress WinForms user control for an absence Gantt view, with a filter toolbar on top, a
 * legend at the bottom and a scrollable GanttCanvas filling the rest. The host fills the public
 * lists and then calls UpdateData, which rebinds the department lookup, rebuilds the legend and
 * recalculates the canvas layout. Toolbar edits write SelectedDepartmentId, SearchText or
 * ShowPending and call RefreshGantt directly. Date edits go through SetDateRange and raise
 * DateRangeChanged for the host. The canvas is given this control in its constructor, and
 * GoToToday scrolls to the x position the canvas reports for today.
 */
using DevExpress.Data.Mask;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Mask;
using DevExpress.XtraEditors.Repository;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.HR;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace cydevex.Module.Win.Editors.Odsustva
{
    /// <summary>
    /// Win forms Gantt prikaz — wrapper oko GanttCanvas.
    /// </summary>
    public class WinGanttControl : XtraUserControl
    {
        /// <summary>
        /// Internal and static so that the Danas button, the legend swatch and other types in the
        /// assembly share one colour.
        /// </summary>
        internal static readonly Color TodayColor = Color.FromArgb(217, 35, 42);

        private PanelControl topPanel;
        private FlowLayoutPanel legendPanel;
        private XtraScrollableControl scrollControl;
        private GanttCanvas canvas;

        private LookUpEdit cmbDepartments;
        private TextEdit txtSearch;
        private CheckEdit chkPending;
        private DateEdit dtFrom;
        private DateEdit dtTo;
        private SimpleButton btnDefaultRange;
        private SimpleButton btnToday;
        /// <summary>
        /// This flag is true while SetDateRange writes into the date editors. OnDateEditChanged
        /// then ignores the EditValueChanged events that follows, so programmatic changes neither
        /// re-enter SetDateRange nor raise DateRangeChanged.
        /// </summary>
        private bool suppressDateEvents;

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Guid? CurrentUserId { get; set; }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Guid? SelectedEmployeeId { get; set; }

        /// <summary>
        /// Null means no department filter. It matches the null first row that UpdateData inserts
        /// into the lookup.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Guid? SelectedDepartmentId { get; set; }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<Employee> Employees { get; set; } = new List<Employee>();

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<AbsenceRequest> Requests { get; set; } = new List<AbsenceRequest>();

        /// <summary>
        /// Departments and AbsenceTypes are only read in UpdateData and UpdateLegend. Assigning
        /// them alone does not change what the toolbar and legend show.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<Department> Departments { get; set; } = new List<Department>();

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<AbsenceType> AbsenceTypes { get; set; } = new List<AbsenceType>();

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<Holidays> CompanyHolidays { get; set; } = new List<Holidays>();

        /// <summary>
        /// The checkbox copies this value once in InitializeUI, when it is still false. Later
        /// assignments by the host do not move the checkbox.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool ShowPending { get; set; }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string SearchText { get; set; } = "";

        /// <summary>
        /// The private setter means the range changes only through SetDateRange, which also strips
        /// the time part. The date editors stay empty until SetDateRange is first called.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public DateTime DateFrom { get; private set; } = DateTime.Today;

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public DateTime DateTo { get; private set; } = DateTime.Today;

        /// <summary>
        /// Raised only when the user edits a date editor into a complete range, never for calls to
        /// SetDateRange.
        /// </summary>
        public event EventHandler DateRangeChanged;
        /// <summary>
        /// The control never computes a default range itself. A handler is expected to work one out
        /// and pass it to SetDateRange. The event is raised by the Zadano button and by GoToToday.
        /// </summary>
        public event EventHandler ResetDateRangeRequested;

        public WinGanttControl()
        {
            InitializeUI();
        }

        private void InitializeUI()
        {
            // Toolbar children use absolute pixel positions, so widening a control means shifting
            // every control to its right.
            topPanel = new PanelControl { Dock = DockStyle.Top, Height = 55, BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder, BackColor = Color.FromArgb(248, 249, 250) };

            LabelControl lblDept = new LabelControl { Text = "Odjeli:", Location = new Point(15, 20), Font = new Font("Segoe UI", 9, FontStyle.Bold) };
            cmbDepartments = new LookUpEdit { Location = new Point(65, 17), Width = 220 };
            cmbDepartments.Properties.DisplayMember = nameof(Department.Name);
            // "Oid" must match the property name of the anonymous projection that UpdateData binds
            // as the data source.
            cmbDepartments.Properties.ValueMember = "Oid";
            cmbDepartments.Properties.NullText = "-- Svi odjeli --";
            cmbDepartments.Properties.Columns.Clear();
            cmbDepartments.Properties.Columns.Add(new LookUpColumnInfo(nameof(Department.Name)));
            cmbDepartments.Properties.ShowHeader = false;
            cmbDepartments.Properties.ShowFooter = false;
            cmbDepartments.EditValueChanged += (s, e) =>
            {
                // The null first row or a cleared lookup gives null here, which removes the
                // department filter.
                SelectedDepartmentId = cmbDepartments.EditValue as Guid?;
                RefreshGantt();
            };

            LabelControl lblSearch = new LabelControl { Text = "Pretraga:", Location = new Point(300, 20), Font = new Font("Segoe UI", 9, FontStyle.Bold) };
            txtSearch = new TextEdit { Location = new Point(370, 17), Width = 200 };
            txtSearch.Properties.NullValuePrompt = "Upiši ime...";
            // TextChanged fires on every keystroke, so the layout is recalculated per character
            // typed.
            txtSearch.TextChanged += (s, e) =>
            {
                SearchText = txtSearch.Text;
                RefreshGantt();
            };

            chkPending = new CheckEdit { Text = "Prikaži planirano (Na čekanju)", Location = new Point(600, 17), Width = 200 };
            chkPending.Checked = ShowPending;
            chkPending.CheckedChanged += (s, e) =>
            {
                ShowPending = chkPending.Checked;
                RefreshGantt();
            };

            LabelControl lblFrom = new LabelControl { Text = "Od:", Location = new Point(815, 20), Font = new Font("Segoe UI", 9, FontStyle.Bold) };
            dtFrom = CreateDateEdit(new Point(845, 17));
            // Both date editors share one handler, which acts only once both hold a date.
            dtFrom.EditValueChanged += (s, e) => OnDateEditChanged();

            LabelControl lblTo = new LabelControl { Text = "Do:", Location = new Point(965, 20), Font = new Font("Segoe UI", 9, FontStyle.Bold) };
            dtTo = CreateDateEdit(new Point(995, 17));
            dtTo.EditValueChanged += (s, e) => OnDateEditChanged();

            btnDefaultRange = new SimpleButton { Text = "Zadano", Location = new Point(1115, 16), Width = 90 };
            btnDefaultRange.ToolTip = "Vrati zadani raspon (ovaj tjedan + 2 mjeseca)";
            // The button only raises the event. The dates change only if a handler calls
            // SetDateRange.
            btnDefaultRange.Click += (s, e) => ResetDateRangeRequested?.Invoke(this, EventArgs.Empty);

            btnToday = new SimpleButton { Text = "Danas", Location = new Point(1210, 16), Width = 70 };
            btnToday.ToolTip = "Pomakni prikaz na današnji dan";
            btnToday.Appearance.ForeColor = TodayColor;
            btnToday.Click += (s, e) => GoToToday();

            topPanel.Controls.AddRange(new Control[] {
                lblDept, cmbDepartments,
                lblSearch, txtSearch, chkPending,
                lblFrom, dtFrom,
                lblTo, dtTo,
                btnDefaultRange, btnToday
            });

            legendPanel = new FlowLayoutPanel
            {
                Dock = DockStyle.Bottom,
                Height = 45,
                BackColor = Color.FromArgb(248, 249, 250),
                Padding = new Padding(10, 12, 10, 10)
            };

            scrollControl = new XtraScrollableControl { Dock = DockStyle.Fill };
            canvas = new GanttCanvas(this) { Location = new Point(0, 0) };
            scrollControl.Controls.Add(canvas);

            // WinForms docks the last-added control first. Adding the Fill control first lets the
            // top and bottom panels claim their strips before the scroll area takes what remains.
            Controls.Add(scrollControl);
            Controls.Add(legendPanel);
            Controls.Add(topPanel);
        }

        /// <summary>
        /// Both date editors get the same dd.MM.yyyy mask and formats. Null input is allowed, so
        /// EditValue can become null, which OnDateEditChanged then ignores.
        /// </summary>
        private static DateEdit CreateDateEdit(Point location)
        {
            DateEdit dt = new DateEdit
            {
                Location = location,
                Width = 110
            };
            dt.Properties.MaskSettings.Set("mask", "dd.MM.yyyy");
            dt.Properties.DisplayFormat.FormatString = "dd.MM.yyyy";
            dt.Properties.DisplayFormat.FormatType = FormatType.DateTime;
            dt.Properties.EditFormat.FormatString = "dd.MM.yyyy";
            dt.Properties.EditFormat.FormatType = FormatType.DateTime;
            dt.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.True;
            dt.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True;
            return dt;
        }

        private void OnDateEditChanged()
        {
            if (suppressDateEvents)
                return;

            // If either editor is empty or holds a non-date, the current range is kept unchanged.
            if (dtFrom.EditValue is not DateTime from || dtTo.EditValue is not DateTime to)
                return;

            SetDateRange(from, to);
            DateRangeChanged?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// Postavlja raspon wizualizacije.
        /// </summary>
        public void SetDateRange(DateTime from, DateTime to)
        {
            // Reversed input is swapped rather than rejected. For example, from 20.05 to 10.05
            // becomes 10.05 to 20.05, and the editors are rewritten in that order.
            if (from.Date > to.Date)
            {
                (from, to) = (to, from);
            }

            // Time editing is enabled in the calendar, so .Date drops any time part and keeps the
            // range whole-day.
            DateFrom = from.Date;
            DateTo = to.Date;

            // The finally block resets the flag even if assigning EditValue throws, so later user
            // edits are not silently ignored.
            suppressDateEvents = true;
            try
            {
                dtFrom.EditValue = DateFrom;
                dtTo.EditValue = DateTo;
            }
            finally
            {
                suppressDateEvents = false;
            }
        }

        /// <summary>
        /// Prikazuje trenutne dane u sredini vidljivog Gantt okvira.
        /// Ako je današnji dan izvan trenutnog datumskog raspona, traži ponovnu primjenu zadanog raspona (DateFrom/DateTo).
        /// </summary>
        public void GoToToday()
        {
            // The event is raised synchronously, so any handler that resets the range runs before
            // the canvas is asked for today's position below.
            if (!AbsenceTimelineRange.ContainsToday(DateFrom, DateTo))
            {
                ResetDateRangeRequested?.Invoke(this, EventArgs.Empty);
            }

            // A negative value means today is not drawn, and the method returns without scrolling.
            int todayX = canvas.GetTodayX();
            if (todayX < 0)
                return;

            int viewportWidth = scrollControl.ClientSize.Width - GanttCanvas.NameColumnWidth;
            // This centres today's column in the area right of the name column. For example, with
            // NameColumnWidth 200, DayWidth 30, client width 1000 and todayX 1000, the viewport is
            // 800 and the offset is 1000 - 200 - 385 = 415.
            int desiredOffset = todayX - GanttCanvas.NameColumnWidth - (viewportWidth - GanttCanvas.DayWidth) / 2;
            // When today lies near the start of the range, the offset would be negative, so it is
            // clamped to the leftmost position.
            int targetX = Math.Max(0, desiredOffset);
            // The AutoScrollPosition getter returns negative coordinates while the setter takes
            // positive ones. Math.Abs keeps the current vertical scroll.
            scrollControl.AutoScrollPosition = new Point(targetX, Math.Abs(scrollControl.AutoScrollPosition.Y));
            canvas.Invalidate();
        }

        public void UpdateData(List<AbsenceRequest> requests)
        {
            // A null argument becomes an empty list, so the canvas never sees a null Requests.
            Requests = requests ?? new List<AbsenceRequest>();

            // Oid is projected as Guid? so that the extra "all departments" row can carry null in
            // the same anonymous type.
            var deptSource = Departments
                .Select(d => new { Oid = (Guid?)d.Oid, d.Name })
                .ToList();

            deptSource.Insert(0, new { Oid = (Guid?)null, Name = "-- Svi odjeli --" });

            cmbDepartments.Properties.DataSource = deptSource;
            // Setting EditValue may raise EditValueChanged, which calls RefreshGantt before the
            // call at the end of this method.
            if (SelectedDepartmentId.HasValue)
            {
                cmbDepartments.EditValue = SelectedDepartmentId.Value;
            }

            UpdateLegend();
            RefreshGantt();
        }

        private void UpdateLegend()
        {
            legendPanel.Controls.Clear();

            LabelControl lblLegend = new LabelControl { Text = "Legenda:", Font = new Font("Segoe UI", 9, FontStyle.Bold), Margin = new Padding(0, 0, 10, 0) };
            legendPanel.Controls.Add(lblLegend);

            // Each absence type gets a coloured swatch followed by its name, in the order of the
            // list.
            foreach (var type in AbsenceTypes)
            {
                Panel swatch = new Panel { Size = new Size(16, 16), BackColor = type.Color, Margin = new Padding(0, 0, 5, 0) };
                LabelControl lbl = new LabelControl { Text = type.Name, Margin = new Padding(0, 0, 15, 0) };
                legendPanel.Controls.AddRange(new Control[] { swatch, lbl });
            }

            // Fixed entries for Sunday, Saturday, holiday and today follow the types. The larger
            // left margin on the Sunday swatch separates them from the type entries.
            Panel sundaySwatch = new Panel { Size = new Size(16, 16), BackColor = Color.FromArgb(25, Color.Red), Margin = new Padding(15, 0, 5, 0) };
            LabelControl sundayLbl = new LabelControl { Text = "Nedjelja", Margin = new Padding(0, 0, 15, 0) };
            legendPanel.Controls.Add(sundaySwatch);
            legendPanel.Controls.Add(sundayLbl);

            Panel saturdaySwatch = new Panel { Size = new Size(16, 16), BackColor = Color.FromArgb(25, Color.Gray), Margin = new Padding(0, 0, 5, 0) };
            LabelControl saturdayLbl = new LabelControl { Text = "Subota", Margin = new Padding(0, 0, 15, 0) };
            legendPanel.Controls.Add(saturdaySwatch);
            legendPanel.Controls.Add(saturdayLbl);

            Panel holidaySwatch = new Panel { Size = new Size(16, 16), BackColor = Color.FromArgb(38, Color.Green), Margin = new Padding(0, 0, 5, 0) };
            LabelControl holidayLbl = new LabelControl { Text = "Praznik", Margin = new Padding(0, 0, 15, 0) };
            legendPanel.Controls.Add(holidaySwatch);
            legendPanel.Controls.Add(holidayLbl);

            Panel todaySwatch = new Panel { Size = new Size(16, 16), BackColor = TodayColor, Margin = new Padding(0, 0, 5, 0) };
            LabelControl todayLbl = new LabelControl { Text = "Danas", Margin = new Padding(0, 0, 15, 0) };
            legendPanel.Controls.Add(todaySwatch);
            legendPanel.Controls.Add(todayLbl);
        }

        /// <summary>
        /// Layout is recalculated before invalidating, so the repaint uses the current filters and
        /// range. Every toolbar filter change ends here.
        /// </summary>
        public void RefreshGantt()
        {
            canvas.CalculateLayout();
            canvas.Invalidate();
        }
    }
}
