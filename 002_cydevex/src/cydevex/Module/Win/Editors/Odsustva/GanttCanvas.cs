/*
 * CalculateLayout must run before painting. It rebuilds the rows, bars and holiday set from the
 * owner and sizes the control. OnPaint only reads those lists and the owner's dates. OnPaint draws
 * in layers: row tint, day shading and grid lines, bars, the today line, the header, and last the
 * name column and its corner. Each later layer covers the earlier ones. Scroll events from a
 * ScrollableControl parent invalidate the canvas. The header is redrawn at the vertical scroll
 * offset and the name column at the horizontal one, so both stay in view.
 */
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.HR;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;

namespace cydevex.Module.Win.Editors.Odsustva
{
    /// <summary>
    /// The drawing of the Gantt view: a row per employee, a column per day of DateFrom–DateTo, a bar per
    /// absence (approved ones, and pending ones with "Prikaži planirano") and the today line. It reads
    /// the data and filters of its WinGanttControl in CalculateLayout.
    /// </summary>
    public class GanttCanvas : Control
    {
        /// <summary>Width of the frozen employee-name column.</summary>
        public const int NameColumnWidth = 220;
        /// <summary>Width of one day.</summary>
        public const int DayWidth = 45;
        /// <summary>
        /// The header has two bands: month and year at y+2 (18 px), then the day label at y+22 (20
        /// px).
        /// </summary>
        public const int HeaderHeight = 44;
        /// <summary>
        /// Bars are inset 4 px at the top and bottom, so each bar is 26 - 8 = 18 px high.
        /// </summary>
        public const int RowHeight = 26;

        /// <summary>One absence bar: the request and its rectangle on the canvas.</summary>
        public sealed class GanttBar
        {
            public GanttBar(AbsenceRequest request, Rectangle bounds, bool pending)
            {
                Request = request;
                Bounds = bounds;
                Pending = pending;
            }

            public AbsenceRequest Request { get; }
            public Rectangle Bounds { get; }
            public bool Pending { get; }
        }

        /// <summary>
        /// The owner is required: the constructor throws on null, and layout and painting read all
        /// their data from it.
        /// </summary>
        private readonly WinGanttControl owner;
        private readonly List<Employee> rows = new List<Employee>();
        private readonly List<GanttBar> bars = new List<GanttBar>();
        /// <summary>
        /// This set is replaced by each CalculateLayout. Until then it is empty, so no holiday
        /// shading is drawn.
        /// </summary>
        private HashSet<DateTime> holidays = new HashSet<DateTime>();
        private ScrollableControl scrollParent;

        public GanttCanvas(WinGanttControl owner)
        {
            this.owner = owner ?? throw new ArgumentNullException(nameof(owner));
            DoubleBuffered = true;
            BackColor = Color.White;
            Font = new Font("Segoe UI", 9f);
        }

        /// <summary>The employees shown, one row each, in order.</summary>
        public IReadOnlyList<Employee> Rows => rows;

        /// <summary>The bars laid out by the last CalculateLayout.</summary>
        public IReadOnlyList<GanttBar> Bars => bars;

        /// <summary>
        /// The count is inclusive of both dates: 1 to 3 March gives 2 + 1 = 3 days. A DateTo before
        /// DateFrom gives 0 instead of a negative count.
        /// </summary>
        private int DayCount => Math.Max(0, (owner.DateTo.Date - owner.DateFrom.Date).Days + 1);

        /// <summary>
        /// Rebuilds rows and bars from the control's employees, requests and filters (department,
        /// search text, pending), and sizes the canvas to the date range and the rows.
        /// </summary>
        public void CalculateLayout()
        {
            rows.Clear();
            bars.Clear();
            // Only the date part is kept, so a holiday stored with a time of day still matches the
            // day columns. A null holiday list counts as empty.
            holidays = new HashSet<DateTime>((owner.CompanyHolidays ?? new List<Holidays>()).Select(h => h.Date.Date));

            string search = (owner.SearchText ?? "").Trim();
            IEnumerable<Employee> employees = owner.Employees ?? new List<Employee>();
            if (owner.SelectedDepartmentId.HasValue)
            {
                // When a department is selected, employees with no department are dropped.
                employees = employees.Where(e => e.Department != null && e.Department.Oid == owner.SelectedDepartmentId.Value);
            }
            if (search.Length > 0)
            {
                // A case-insensitive substring match on FullName, with a null name treated as
                // empty. A blank or whitespace-only search skips this filter.
                employees = employees.Where(e => (e.FullName ?? "").IndexOf(search, StringComparison.CurrentCultureIgnoreCase) >= 0);
            }
            // Rows are sorted by FullName in the current culture. Their position in this list is
            // the row index used for the bars and for painting.
            rows.AddRange(employees.OrderBy(e => e.FullName, StringComparer.CurrentCulture));

            // Maps each employee Oid to its row so each request finds its row in one lookup.
            // Requests of employees filtered out above find no row and are skipped.
            var rowIndex = new Dictionary<Guid, int>();
            for (int i = 0; i < rows.Count; i++)
            {
                rowIndex[rows[i].Oid] = i;
            }

            DateTime from = owner.DateFrom.Date;
            DateTime to = owner.DateTo.Date;
            foreach (var request in owner.Requests ?? new List<AbsenceRequest>())
            {
                // Approved requests always show. Submitted requests show only when ShowPending is
                // set. Every other status is skipped.
                bool pending = request.Status == AbsenceStatus.Submitted;
                if (request.Status != AbsenceStatus.Approved && !(pending && owner.ShowPending))
                    continue;
                if (request.Employee == null || !rowIndex.TryGetValue(request.Employee.Oid, out int row))
                    continue;
                // An inclusive overlap test: a request ending exactly on DateFrom still gets a
                // one-day bar.
                if (request.EndDate.Date < from || request.StartDate.Date > to)
                    continue;

                // The bar is clipped to the range. For example, with 1–31 March shown, a request
                // from 27 Feb to 3 Mar gives start 1 Mar and end 3 Mar. That bar has x = 220 +
                // 0·45 + 2 = 222, width = 3·45 - 4 = 131 and y = 44 + row·26 + 4.
                DateTime start = request.StartDate.Date < from ? from : request.StartDate.Date;
                DateTime end = request.EndDate.Date > to ? to : request.EndDate.Date;
                var bounds = new Rectangle(
                    NameColumnWidth + (start - from).Days * DayWidth + 2,
                    HeaderHeight + row * RowHeight + 4,
                    ((end - start).Days + 1) * DayWidth - 4,
                    RowHeight - 8);
                bars.Add(new GanttBar(request, bounds, pending));
            }

            // The extra pixel leaves room for the last grid line. For example, 31 days and 10 rows
            // give 220 + 1395 + 1 = 1616 by 44 + 260 + 1 = 305.
            Size = new Size(NameColumnWidth + DayCount * DayWidth + 1, HeaderHeight + rows.Count * RowHeight + 1);
        }

        /// <summary>The x of today's column on the canvas, or -1 when today is outside the range.</summary>
        public int GetTodayX()
        {
            if (!AbsenceTimelineRange.ContainsToday(owner.DateFrom, owner.DateTo))
                return -1;
            // Returns the left edge of today's column. OnPaint adds half a day to draw through its
            // middle.
            return NameColumnWidth + (DateTime.Today - owner.DateFrom.Date).Days * DayWidth;
        }

        protected override void OnParentChanged(EventArgs e)
        {
            base.OnParentChanged(e);
            // The name column and the header stay in view while the canvas scrolls under them.
            if (scrollParent != null)
                scrollParent.Scroll -= ScrollParent_Scroll;
            scrollParent = Parent as ScrollableControl;
            if (scrollParent != null)
                scrollParent.Scroll += ScrollParent_Scroll;
        }

        private void ScrollParent_Scroll(object sender, ScrollEventArgs e) => Invalidate();

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            // AutoScrollPosition is negative when scrolled, so it is negated to get the offset of
            // the visible area on the canvas.
            int scrollX = scrollParent != null ? -scrollParent.AutoScrollPosition.X : 0;
            int scrollY = scrollParent != null ? -scrollParent.AutoScrollPosition.Y : 0;
            DateTime from = owner.DateFrom.Date;
            int days = DayCount;
            int bottom = HeaderHeight + rows.Count * RowHeight;

            using var gridPen = new Pen(Color.FromArgb(225, 228, 232));
            using var sundayBrush = new SolidBrush(Color.FromArgb(25, Color.Red));
            using var saturdayBrush = new SolidBrush(Color.FromArgb(25, Color.Gray));
            using var holidayBrush = new SolidBrush(Color.FromArgb(38, Color.Green));
            using var ownRowBrush = new SolidBrush(Color.FromArgb(235, 243, 255));
            using var bold = new Font(Font, FontStyle.Bold);
            var center = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center, Trimming = StringTrimming.EllipsisCharacter, FormatFlags = StringFormatFlags.NoWrap };
            var left = new StringFormat { LineAlignment = StringAlignment.Center, Trimming = StringTrimming.EllipsisCharacter, FormatFlags = StringFormatFlags.NoWrap };

            // Rows: the current user's row is tinted.
            for (int i = 0; i < rows.Count; i++)
            {
                int y = HeaderHeight + i * RowHeight;
                // The current user's id is compared with employee Oids, so the tint shows only if
                // the user is also a listed employee.
                if (owner.CurrentUserId.HasValue && rows[i].Oid == owner.CurrentUserId.Value)
                    g.FillRectangle(ownRowBrush, NameColumnWidth, y, days * DayWidth, RowHeight);
                g.DrawLine(gridPen, NameColumnWidth, y + RowHeight, NameColumnWidth + days * DayWidth, y + RowHeight);
            }

            // Day columns: weekends and holidays shaded, a line between days.
            for (int d = 0; d < days; d++)
            {
                DateTime day = from.AddDays(d);
                int x = NameColumnWidth + d * DayWidth;
                // A holiday's green shading takes precedence over weekend shading, even when the
                // holiday falls on a Sunday.
                Brush shade = holidays.Contains(day) ? holidayBrush
                    : day.DayOfWeek == DayOfWeek.Sunday ? sundayBrush
                    : day.DayOfWeek == DayOfWeek.Saturday ? saturdayBrush : null;
                if (shade != null)
                    g.FillRectangle(shade, x, HeaderHeight, DayWidth, bottom - HeaderHeight);
                g.DrawLine(gridPen, x, HeaderHeight, x, bottom);
            }

            // Bars in the absence type's colour; pending ones paler and hatched.
            foreach (var bar in bars)
            {
                Color color = bar.Request.AbsenceType?.Color ?? Color.SteelBlue;
                // A type with no colour, or a fully transparent or empty one, falls back to
                // SteelBlue.
                if (color.IsEmpty || color.A == 0)
                    color = Color.SteelBlue;
                using (var fill = bar.Pending
                    ? (Brush)new HatchBrush(HatchStyle.BackwardDiagonal, Color.FromArgb(160, color), Color.FromArgb(70, color))
                    : new SolidBrush(color))
                {
                    g.FillRectangle(fill, bar.Bounds);
                }
                using (var border = new Pen(ControlPaint.Dark(color)) { DashStyle = bar.Pending ? DashStyle.Dash : DashStyle.Solid })
                {
                    g.DrawRectangle(border, bar.Bounds);
                }
                // The subtype name is shown before the type name. The label is drawn only on bars
                // wider than 30 px, in white on dark colours (brightness below 0.5).
                string text = bar.Request.AbsenceSubType?.Name ?? bar.Request.AbsenceType?.Name ?? "";
                if (bar.Bounds.Width > 30)
                    g.DrawString(text, Font, color.GetBrightness() < 0.5f ? Brushes.White : Brushes.Black, bar.Bounds, center);
            }

            // Today: a line through the middle of today's column.
            int todayX = GetTodayX();
            if (todayX >= 0)
            {
                using var todayPen = new Pen(WinGanttControl.TodayColor, 2f);
                int x = todayX + DayWidth / 2;
                // The line is drawn at least one row tall, so today is still marked when no rows
                // are shown.
                g.DrawLine(todayPen, x, HeaderHeight, x, Math.Max(bottom, HeaderHeight + RowHeight));
            }

            // Header (frozen at the top): month and year above, day number and weekday below.
            int headerY = scrollY;
            // The header is drawn at the vertical scroll offset, after the bars, so it covers
            // whatever has scrolled under it.
            g.FillRectangle(Brushes.WhiteSmoke, NameColumnWidth, headerY, days * DayWidth, HeaderHeight);
            for (int d = 0; d < days; d++)
            {
                DateTime day = from.AddDays(d);
                int x = NameColumnWidth + d * DayWidth;
                // The month and year label appears on the first column and on each first day of a
                // month.
                if (d == 0 || day.Day == 1)
                    g.DrawString(day.ToString("MMMM yyyy", CultureInfo.CurrentCulture), bold, Brushes.DimGray, new RectangleF(x + 3, headerY + 2, 160, 18), left);
                bool isToday = day == DateTime.Today;
                string label = day.Day.ToString(CultureInfo.CurrentCulture) + " " + CultureInfo.CurrentCulture.DateTimeFormat.GetShortestDayName(day.DayOfWeek);
                // Today's label uses TodayColor. Otherwise Sundays and holidays are Firebrick and
                // all other days are black.
                using (var dayBrush = new SolidBrush(isToday ? WinGanttControl.TodayColor : day.DayOfWeek == DayOfWeek.Sunday || holidays.Contains(day) ? Color.Firebrick : Color.Black))
                {
                    g.DrawString(label, isToday ? bold : Font, dayBrush, new RectangleF(x, headerY + 22, DayWidth, 20), center);
                }
                g.DrawLine(gridPen, x, headerY + 20, x, headerY + HeaderHeight);
            }
            g.DrawLine(Pens.Silver, NameColumnWidth, headerY + HeaderHeight - 1, NameColumnWidth + days * DayWidth, headerY + HeaderHeight - 1);

            // Name column (frozen at the left).
            g.FillRectangle(Brushes.White, scrollX, HeaderHeight, NameColumnWidth, Math.Max(0, bottom - HeaderHeight));
            // The name column is drawn at the horizontal scroll offset after the bars, covering
            // bars that have scrolled under it.
            for (int i = 0; i < rows.Count; i++)
            {
                int y = HeaderHeight + i * RowHeight;
                bool own = owner.CurrentUserId.HasValue && rows[i].Oid == owner.CurrentUserId.Value;
                if (own)
                    g.FillRectangle(ownRowBrush, scrollX, y, NameColumnWidth, RowHeight);
                g.DrawString(rows[i].FullName ?? "", own ? bold : Font, Brushes.Black, new RectangleF(scrollX + 8, y, NameColumnWidth - 12, RowHeight), left);
                g.DrawLine(gridPen, scrollX, y + RowHeight, scrollX + NameColumnWidth, y + RowHeight);
            }
            // The corner cell is painted last because both the frozen header and the frozen name
            // column cover that spot.
            g.FillRectangle(Brushes.WhiteSmoke, scrollX, headerY, NameColumnWidth, HeaderHeight);
            g.DrawString("Zaposlenik", bold, Brushes.DimGray, new RectangleF(scrollX + 8, headerY, NameColumnWidth - 12, HeaderHeight), left);
            g.DrawLine(Pens.Silver, scrollX + NameColumnWidth - 1, headerY, scrollX + NameColumnWidth - 1, Math.Max(bottom, headerY + HeaderHeight));
        }

        protected override void Dispose(bool disposing)
        {
            // Detaching from the parent's Scroll event stops a parent that outlives the canvas
            // from invalidating a disposed control.
            if (disposing && scrollParent != null)
                scrollParent.Scroll -= ScrollParent_Scroll;
            base.Dispose(disposing);
        }
    }
}
