/*
 * Draws the shift roster grid of WinShiftRosterControl, reading employees, assignments, holidays,
 * filters and the selection from the owning control. CalculateLayout chooses the filtered rows and
 * the span of days and resizes the canvas. OnPaint, HitTest and AssignmentAt all rely on the rows,
 * firstDay and dayCount it leaves behind, so it must run again after data or filters change.
 * Painting goes in layers: row highlights, weekend tints and day headers, then the shift cells.
 * Clicks write the selected employee back to the control, and pointer moves show a tooltip for the
 * shift underneath.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.HR.Shifts;

namespace cydevex.Win.Editors.Shifts
{
    /// <summary>
    /// The roster matrix of WinShiftRosterControl: one row per employee that passes the control's
    /// department, shift group and name filters, one column per day (whole months around today and
    /// the assignments), each assigned shift drawn in its colour. Standard fixed shifts are not
    /// drawn. Weekends and holidays are tinted as the legend shows; a click selects an employee row.
    /// </summary>
    public class ShiftRosterCanvas : Control
    {
        /// <summary>
        /// A 200 px name column is followed by one 30 px column per day; a 46 px header sits above
        /// rows that are 24 px tall.
        /// </summary>
        private const int NameWidth = 200;
        private const int DayWidth = 30;
        private const int RowHeight = 24;
        private const int HeaderHeight = 46;

        /// <summary>
        /// The owning control, which supplies all data, filters and the selected employee.
        /// </summary>
        private readonly WinShiftRosterControl roster;
        private readonly ToolTip toolTip = new();
        /// <summary>
        /// Rows, firstDay and dayCount are replaced by CalculateLayout; until it runs there is one
        /// day and no rows.
        /// </summary>
        private List<Employee> rows = new();
        private DateTime firstDay = DateTime.Today;
        private int dayCount = 1;
        /// <summary>
        /// The last tooltip text that was set, compared against in OnMouseMove.
        /// </summary>
        private string? lastTip;

        public ShiftRosterCanvas(WinShiftRosterControl roster)
        {
            this.roster = roster;
            DoubleBuffered = true;
            BackColor = Color.White;
        }

        /// <summary>The employees shown, in row order (after the last CalculateLayout).</summary>
        public IReadOnlyList<Employee> Rows => rows;
        public DateTime FirstDay => firstDay;
        public int DayCount => dayCount;

        /// <summary>Applies the filters, finds the days to show and sizes the canvas to them.</summary>
        public void CalculateLayout()
        {
            // A null or blank search text matches every name.
            string search = roster.SearchText?.Trim() ?? "";
            // A null department or shift group id turns that filter off. The name filter is a
            // culture-aware, case-insensitive substring match.
            rows = roster.Employees
                .Where(e => roster.SelectedDepartmentId == null || e.Department?.Oid == roster.SelectedDepartmentId)
                .Where(e => roster.SelectedShiftGroupId == null || e.ShiftGroup?.Oid == roster.SelectedShiftGroupId)
                .Where(e => search.Length == 0 || (e.FullName ?? "").IndexOf(search, StringComparison.CurrentCultureIgnoreCase) >= 0)
                .ToList();

            // Today is appended, so the list is never empty, Min and Max cannot throw, and today
            // always falls inside the span.
            var dates = Visible(roster.Assignments).Select(a => a.AssignedDate.Date).Append(DateTime.Today).ToList();
            DateTime min = dates.Min(), max = dates.Max();
            // The span widens to whole months: assignments on 15 March with today on 2 May give 1
            // March to 31 May, so dayCount = 31 + 30 + 31 = 92.
            firstDay = new DateTime(min.Year, min.Month, 1);
            DateTime lastDay = new DateTime(max.Year, max.Month, 1).AddMonths(1).AddDays(-1);
            dayCount = (int)(lastDay - firstDay).TotalDays + 1;
            // The height reserves at least one row so the empty-list message fits; the extra pixel
            // leaves room for the last grid line.
            Size = new Size(NameWidth + dayCount * DayWidth + 1, HeaderHeight + Math.Max(1, rows.Count) * RowHeight + 1);
        }

        /// <summary>
        /// Drops assignments without an employee or a shift, and standard fixed shifts. Layout,
        /// painting and tooltips all go through this same filter.
        /// </summary>
        private static IEnumerable<ShiftAssignment> Visible(IEnumerable<ShiftAssignment> assignments) =>
            assignments.Where(a => a.Employee != null && a.ShiftDefinition != null && !a.ShiftDefinition.IsStandardFixedShift);

        /// <summary>The assignment drawn in a row on a day, if any.</summary>
        public ShiftAssignment? AssignmentAt(Employee employee, DateTime day) =>
            Visible(roster.Assignments).FirstOrDefault(a => a.Employee.Oid == employee.Oid && a.AssignedDate.Date == day.Date);

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            // Holidays are compared by date only, ignoring the time of day.
            var holidays = new HashSet<DateTime>(roster.CompanyHolidays.Select(h => h.Date.Date));
            var culture = CultureInfo.CurrentCulture;
            using var bold = new Font(Font, FontStyle.Bold);
            using var saturday = new SolidBrush(Color.FromArgb(25, 128, 128, 128));
            using var sunday = new SolidBrush(Color.FromArgb(25, 255, 0, 0));
            using var highlight = new SolidBrush(Color.FromArgb(255, 250, 220));
            var center = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center };
            var left = new StringFormat { LineAlignment = StringAlignment.Center, Trimming = StringTrimming.EllipsisCharacter, FormatFlags = StringFormatFlags.NoWrap };
            // The grid lines and tints use only the rows actually shown, without the reserved
            // empty row.
            int height = HeaderHeight + rows.Count * RowHeight;

            // Rows of the current user and of the selected employee are highlighted.
            for (int r = 0; r < rows.Count; r++)
                if (rows[r].Oid == roster.CurrentUserId || rows[r].Oid == roster.SelectedEmployeeId)
                    g.FillRectangle(highlight, 0, HeaderHeight + r * RowHeight, Width, RowHeight);

            // Day columns are drawn after the highlights; the weekend tints are translucent, so
            // highlighted rows still show through.
            for (int d = 0; d < dayCount; d++)
            {
                DateTime day = firstDay.AddDays(d);
                int x = NameWidth + d * DayWidth;
                if (day.DayOfWeek == DayOfWeek.Saturday) g.FillRectangle(saturday, x, 0, DayWidth, height);
                if (day.DayOfWeek == DayOfWeek.Sunday) g.FillRectangle(sunday, x, 0, DayWidth, height);
                // The month caption is drawn on the first day of each month, above the day
                // numbers, which start at y 14.
                if (day.Day == 1) g.DrawString(day.ToString("MMMM yyyy", culture), bold, Brushes.Black, x + 2, 2);
                bool holiday = holidays.Contains(day);
                g.DrawString(day.Day + "\n" + culture.DateTimeFormat.GetShortestDayName(day.DayOfWeek), holiday ? bold : Font, holiday ? Brushes.Red : Brushes.Black,
                    new RectangleF(x, 14, DayWidth, HeaderHeight - 14), center);
                g.DrawLine(Pens.Gainsboro, x, 14, x, height);
                if (day == DateTime.Today) g.DrawRectangle(Pens.RoyalBlue, x, 14, DayWidth - 1, height - 15);
            }

            // Assignments are grouped by employee once per paint, instead of scanning every
            // assignment for each row.
            var byRow = Visible(roster.Assignments).GroupBy(a => a.Employee.Oid).ToDictionary(x => x.Key, x => x.ToList());
            for (int r = 0; r < rows.Count; r++)
            {
                int y = HeaderHeight + r * RowHeight;
                g.DrawLine(Pens.Gainsboro, 0, y, Width, y);
                g.DrawString(rows[r].FullName ?? "", rows[r].Oid == roster.CurrentUserId ? bold : Font, Brushes.Black, new RectangleF(4, y, NameWidth - 8, RowHeight), left);
                if (!byRow.TryGetValue(rows[r].Oid, out var assignments)) continue;
                foreach (var a in assignments)
                {
                    // The day index is counted from firstDay. Dates outside the laid-out span are
                    // skipped, for example when assignments change without a new CalculateLayout.
                    int d = (int)(a.AssignedDate.Date - firstDay).TotalDays;
                    if (d < 0 || d >= dayCount) continue;
                    var cell = new Rectangle(NameWidth + d * DayWidth + 2, y + 3, DayWidth - 4, RowHeight - 6);
                    // A shift with no colour, or a fully transparent one, falls back to
                    // LightSteelBlue.
                    var color = a.ShiftDefinition.DisplayColor.IsEmpty || a.ShiftDefinition.DisplayColor.A == 0 ? Color.LightSteelBlue : a.ShiftDefinition.DisplayColor;
                    using var fill = new SolidBrush(color);
                    g.FillRectangle(fill, cell);
                    // Dark fills (brightness under 0.5) get white text; all others get black.
                    var textBrush = color.GetBrightness() < 0.5f ? Brushes.White : Brushes.Black;
                    string name = a.ShiftDefinition.Name ?? "";
                    // Only the first two characters of the shift name are drawn in the cell.
                    g.DrawString(name.Length > 2 ? name.Substring(0, 2) : name, Font, textBrush, cell, center);
                }
            }
            g.DrawLine(Pens.Gray, NameWidth, 0, NameWidth, height);
            g.DrawLine(Pens.Gray, 0, HeaderHeight, Width, HeaderHeight);
            if (rows.Count == 0) g.DrawString("Nema zaposlenika za odabrane filtere.", Font, Brushes.Gray, 4, HeaderHeight + 4);
        }

        private (Employee? Employee, DateTime? Day) HitTest(Point p)
        {
            // Integer division truncates toward zero, so a point in the header just above the
            // first row also gives r = 0 (Y = 30 → −16/24 = 0). The Y check rules such points out.
            int r = (p.Y - HeaderHeight) / RowHeight;
            var employee = p.Y >= HeaderHeight && r < rows.Count ? rows[r] : null;
            // For example, X = 265 gives (265−200)/30 = 2, the third day shown. Points in the name
            // column give no day.
            DateTime? day = p.X >= NameWidth && (p.X - NameWidth) / DayWidth < dayCount ? firstDay.AddDays((p.X - NameWidth) / DayWidth) : null;
            return (employee, day);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            var (employee, _) = HitTest(e.Location);
            // A click outside the rows clears the selection.
            roster.SelectedEmployeeId = employee?.Oid;
            Invalidate();
        }

        /// <summary>The shift under the pointer: employee, date, shift with its times, and status.</summary>
        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            var (employee, day) = HitTest(e.Location);
            var a = employee != null && day != null ? AssignmentAt(employee, day.Value) : null;
            string? tip = a == null ? null
                : $"{employee!.FullName}, {day:dd.MM.yyyy}\n{a.ShiftDefinition.Name} ({a.ShiftDefinition.StartTime:hh\\:mm}-{a.ShiftDefinition.EndTime:hh\\:mm}), {a.Status}";
            // The tooltip is reset only when its text changes; a null text clears it.
            if (tip == lastTip) return;
            lastTip = tip;
            toolTip.SetToolTip(this, tip);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) toolTip.Dispose();
            base.Dispose(disposing);
        }
    }
}
