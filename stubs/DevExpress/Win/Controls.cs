// Stand-in for the vendor's Windows controls (DevExpress XtraEditors, XtraBars, XtraGrid, Utils) that the portal's Windows code names: plain Windows Forms controls with the members it uses.
using System.Collections.ObjectModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Calendar;
using DevExpress.XtraEditors.Popup;

namespace DevExpress.Utils {
    /// <summary>The look of a cell or item: colours and font (empty colours and a null font leave the default).</summary>
    public class AppearanceObject {
        public Font Font { get; set; }
        public Color ForeColor { get; set; }
        public Color BackColor { get; set; }
    }
}

namespace DevExpress.Utils.Win {
    /// <summary>An editor with a drop-down window.</summary>
    public interface IPopupControl {
        Form PopupWindow { get; }
    }
}

namespace DevExpress.XtraEditors {
    /// <summary>A text box with a drop-down button; the drop-down window is made by the editor, Popup is raised once it is shown.</summary>
    public abstract class PopupBaseEdit : UserControl, Utils.Win.IPopupControl {
        /// <summary>
        /// In this stub the editor is a UserControl that holds its own TextBox and drop-down
        /// Button; the DevExpress PopupBaseEdit is itself a TextEdit, so the text box is the editor
        /// rather than a child control.
        /// </summary>
        protected PopupBaseEdit() {
            Height = 22;
            Button = new Button { Text = "▾", Dock = DockStyle.Right, Width = 22, FlatStyle = FlatStyle.System, TabStop = false };
            TextBox = new TextBox { Dock = DockStyle.Fill };
            Controls.Add(TextBox);
            Controls.Add(Button);
            Button.Click += (s, e) => ShowPopup();
        }

        public TextBox TextBox { get; }
        public Button Button { get; }
        public Form PopupWindow { get; private set; }

        public bool ReadOnly {
            get => TextBox.ReadOnly;
            set { TextBox.ReadOnly = value; Button.Enabled = !value; }
        }

        public event EventHandler Popup;
        public event EventHandler CloseUp;

        protected abstract Form CreatePopupForm();

        public void ShowPopup() {
            if (ReadOnly) return;
            PopupWindow ??= CreatePopupForm();
            PopupWindow.StartPosition = FormStartPosition.Manual;
            PopupWindow.Location = PointToScreen(new Point(0, Height));
            PopupWindow.Show(FindForm());
            Popup?.Invoke(this, EventArgs.Empty);
            PopupWindow.Invalidate(true);
        }

        public void ClosePopup() {
            PopupWindow?.Hide();
            CloseUp?.Invoke(this, EventArgs.Empty);
        }

        protected override void Dispose(bool disposing) {
            if (disposing) PopupWindow?.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>A date editor: the text in the culture's short date form, the drop-down a month calendar.</summary>
    public partial class DateEdit : PopupBaseEdit {
        /// <summary>
        /// This stub keeps the date as a nullable DateTime, and an empty editor gives null from
        /// DateTime. In DevExpress, DateEdit.DateTime is a plain DateTime that gives
        /// DateTime.MinValue when the editor is empty, and only EditValue gives null.
        /// </summary>
        DateTime? value;

        public DateEdit() {
            TextBox.Validating += (s, e) => {
                var text = TextBox.Text.Trim();
                // The text as shown leaves the value as it is (with the seconds the text does not show).
                if (text == Shown(value)) return;
                if (text.Length == 0) DateTime = null;
                else if (System.DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, out var d)) DateTime = d;
                else e.Cancel = true;
            };
        }

        /// <summary>The date shown (null: empty).</summary>
        public DateTime? DateTime {
            get => value;
            set {
                this.value = value;
                TextBox.Text = Shown(value);
                EditValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        string Shown(DateTime? date) =>
            date?.ToString(Properties.DisplayFormat.FormatString is { Length: > 0 } f ? f : date.Value.TimeOfDay == TimeSpan.Zero ? "d" : "g", CultureInfo.CurrentCulture) ?? "";

        public object EditValue { get => DateTime; set => DateTime = value as DateTime?; }

        public event EventHandler EditValueChanged;

        protected override Form CreatePopupForm() {
            var form = new PopupDateEditForm();
            form.Calendar.DateSelected += (s, e) => { DateTime = form.Calendar.SelectedDate; ClosePopup(); };
            form.Deactivate += (s, e) => ClosePopup();
            form.VisibleChanged += (s, e) => { if (form.Visible) form.Calendar.SelectedDate = value ?? System.DateTime.Today; };
            return form;
        }
    }
}

namespace DevExpress.XtraEditors.Popup {
    /// <summary>The drop-down window of a DateEdit: a month calendar.</summary>
    public class PopupDateEditForm : Form {
        public PopupDateEditForm() {
            FormBorderStyle = FormBorderStyle.FixedSingle;
            ControlBox = false;
            ShowInTaskbar = false;
            Text = "";
            Calendar = new CalendarControl { Dock = DockStyle.Fill };
            Controls.Add(Calendar);
            ClientSize = new Size(232, 190);
        }

        public CalendarControl Calendar { get; }
    }
}

namespace DevExpress.XtraEditors.Calendar {
    public class CustomDrawDayNumberCellEventArgs : EventArgs {
        public CustomDrawDayNumberCellEventArgs(DateTime date, AppearanceObject style) { Date = date; Style = style; }
        public DateTime Date { get; }
        /// <summary>The cell's colours and font; handlers change them.</summary>
        public AppearanceObject Style { get; }
    }

    public delegate void CustomDrawDayNumberCellEventHandler(object sender, CustomDrawDayNumberCellEventArgs e);

    /// <summary>A month of days (weeks from the culture's first day); arrows change the month, a click selects a day.</summary>
    public class CalendarControl : Control {
        const int HeaderHeight = 24, DayNamesHeight = 18;
        DateTime month = new(DateTime.Today.Year, DateTime.Today.Month, 1);
        DateTime selected = DateTime.Today;

        public CalendarControl() {
            DoubleBuffered = true;
            BackColor = Color.White;
            Font = new Font(FontFamily.GenericSansSerif, 8.25f);
        }

        public DateTime SelectedDate {
            get => selected;
            set { selected = value.Date; month = new DateTime(selected.Year, selected.Month, 1); Invalidate(); }
        }

        public event CustomDrawDayNumberCellEventHandler CustomDrawDayNumberCell;
        public event EventHandler DateSelected;

        DayOfWeek FirstDay => CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek;
        DateTime FirstShown => month.AddDays(-(((int)month.DayOfWeek - (int)FirstDay + 7) % 7));
        Size Cell => new(Math.Max(1, ClientSize.Width / 7), Math.Max(1, (ClientSize.Height - HeaderHeight - DayNamesHeight) / 6));

        protected override void OnPaint(PaintEventArgs e) {
            var g = e.Graphics;
            var cell = Cell;
            using var bold = new Font(Font, FontStyle.Bold);
            var center = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center };
            g.DrawString("◀", Font, Brushes.Black, new RectangleF(0, 0, 24, HeaderHeight), center);
            g.DrawString("▶", Font, Brushes.Black, new RectangleF(ClientSize.Width - 24, 0, 24, HeaderHeight), center);
            g.DrawString(month.ToString("MMMM yyyy", CultureInfo.CurrentCulture), bold, Brushes.Black, new RectangleF(24, 0, ClientSize.Width - 48, HeaderHeight), center);
            for (int i = 0; i < 7; i++) {
                var name = CultureInfo.CurrentCulture.DateTimeFormat.GetShortestDayName((DayOfWeek)(((int)FirstDay + i) % 7));
                g.DrawString(name, Font, Brushes.Gray, new RectangleF(i * cell.Width, HeaderHeight, cell.Width, DayNamesHeight), center);
            }
            var day = FirstShown;
            for (int row = 0; row < 6; row++) {
                for (int col = 0; col < 7; col++, day = day.AddDays(1)) {
                    var rect = new Rectangle(col * cell.Width, HeaderHeight + DayNamesHeight + row * cell.Height, cell.Width, cell.Height);
                    var style = new AppearanceObject {
                        Font = Font,
                        ForeColor = day.Month == month.Month ? Color.Black : Color.Silver,
                        BackColor = day == selected ? Color.LightSteelBlue : BackColor
                    };
                    CustomDrawDayNumberCell?.Invoke(this, new CustomDrawDayNumberCellEventArgs(day, style));
                    using (var back = new SolidBrush(style.BackColor.IsEmpty ? BackColor : style.BackColor)) g.FillRectangle(back, rect);
                    if (day == DateTime.Today) g.DrawRectangle(Pens.Red, rect.X, rect.Y, rect.Width - 1, rect.Height - 1);
                    using var fore = new SolidBrush(style.ForeColor.IsEmpty ? ForeColor : style.ForeColor);
                    g.DrawString(day.Day.ToString(CultureInfo.InvariantCulture), style.Font ?? Font, fore, rect, center);
                }
            }
        }

        protected override void OnMouseClick(MouseEventArgs e) {
            base.OnMouseClick(e);
            if (e.Y < HeaderHeight) {
                if (e.X < 24) month = month.AddMonths(-1);
                else if (e.X > ClientSize.Width - 24) month = month.AddMonths(1);
                Invalidate();
                return;
            }
            if (e.Y < HeaderHeight + DayNamesHeight) return;
            var cell = Cell;
            int col = Math.Min(6, e.X / cell.Width), row = Math.Min(5, (e.Y - HeaderHeight - DayNamesHeight) / cell.Height);
            selected = FirstShown.AddDays(row * 7 + col);
            Invalidate();
            DateSelected?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnResize(EventArgs e) { base.OnResize(e); Invalidate(); }
    }
}

namespace DevExpress.XtraBars {
    public enum BarItemPaintStyle { Standard, Caption, CaptionInMenu, CaptionGlyph }

    public class ItemClickEventArgs : EventArgs {
        public ItemClickEventArgs(BarItem item) { Item = item; }
        public BarItem Item { get; }
    }

    public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

    /// <summary>An item of a bar (the shell shows the status bar's items as labels).</summary>
    public class BarItem {
        string caption;
        public string Name { get; set; }
        public string Caption { get => caption; set { caption = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public BarItemPaintStyle PaintStyle { get; set; }
        public event ItemClickEventHandler ItemClick;
        public event ItemClickEventHandler ItemDoubleClick;
        /// <summary>Caption or look changed: the shell shows it again.</summary>
        public event EventHandler Changed;
        public void PerformClick() => ItemClick?.Invoke(this, new ItemClickEventArgs(this));
        public void PerformDoubleClick() => ItemDoubleClick?.Invoke(this, new ItemClickEventArgs(this));
    }

    public class BarStaticItem : BarItem { }

    public class BarItems : Collection<BarItem> { }

    /// <summary>The bar items of a window.</summary>
    public class BarManager {
        public BarItems Items { get; } = new();
    }
}

namespace DevExpress.ExpressApp.Win.Controls {
    /// <summary>A window form that has bars.</summary>
    public interface IBarManagerHolder {
        XtraBars.BarManager BarManager { get; }
    }
}

namespace DevExpress.XtraGrid.Columns {
    public class GridColumn {
        public string FieldName { get; set; }
        public string Caption { get; set; }
        public int VisibleIndex { get; set; }
    }
}

namespace DevExpress.XtraGrid.Views.Grid {
    using DevExpress.XtraGrid.Columns;

    public class RowCellStyleEventArgs : EventArgs {
        public RowCellStyleEventArgs(int rowHandle, GridColumn column, object cellValue, AppearanceObject appearance) {
            RowHandle = rowHandle; Column = column; CellValue = cellValue; Appearance = appearance;
        }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object CellValue { get; }
        public AppearanceObject Appearance { get; }
    }

    public delegate void RowCellStyleEventHandler(object sender, RowCellStyleEventArgs e);

    /// <summary>The rows and columns of a grid list editor; RowCellStyle lets handlers style each cell as it is drawn.</summary>
    public class GridView {
        /// <summary>
        /// This stub holds the columns in a plain list; the XtraGrid GridView.Columns is a
        /// GridColumnCollection.
        /// </summary>
        public List<GridColumn> Columns { get; } = new();
        /// <summary>
        /// Here the event fires only when RaiseRowCellStyle is called, because this GridView draws
        /// nothing itself. The XtraGrid GridView raises RowCellStyle on its own while it paints
        /// each cell.
        /// </summary>
        public event RowCellStyleEventHandler RowCellStyle;
        internal void RaiseRowCellStyle(RowCellStyleEventArgs e) => RowCellStyle?.Invoke(this, e);
    }
}
