/*
 * Shows a shift roster inside a Windows Forms user control. A filter strip at the top holds a
 * department lookup, a shift-group lookup and a name search box. A legend of shift colours and
 * weekend shading sits at the bottom, and a scrollable canvas fills the space between them. The
 * host fills the list properties and then calls UpdateData with the assignments; that rebinds both
 * lookups, rebuilds the legend and refreshes the canvas. Each filter change writes its value into
 * the matching public property and calls RefreshRoster, which has the canvas recompute its layout
 * and repaint. The canvas is given this control when it is constructed.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Persistent.BaseImpl;
using DevExpress.XtraEditors;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.HR.Shifts;

namespace cydevex.Win.Editors.Shifts
{
    /// <summary>
    /// The control only holds data and selection state; the host supplies the lists, and nothing in
    /// this control loads data itself.
    /// </summary>
    public class WinShiftRosterControl : XtraUserControl
    {
        // UI Controls
        private PanelControl topPanel;
        /// <summary>
        /// Bound in UpdateData to rows of Oid and Name, with a null-Oid row first that stands for
        /// no department filter.
        /// </summary>
        private LookUpEdit cmbDepartments;
        private LookUpEdit cmbShiftGroups;
        private TextEdit txtSearch;
        private FlowLayoutPanel legendPanel;
        private XtraScrollableControl scrollControl;
        /// <summary>
        /// Placed at the origin of scrollControl, so the scroll area follows whatever size the
        /// canvas takes.
        /// </summary>
        private ShiftRosterCanvas canvas;

        // Data Properties
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Guid? CurrentUserId { get; set; }
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Guid? SelectedEmployeeId { get; set; }
        /// <summary>
        /// Set from the department lookup on every change; null when the empty row or nothing is
        /// selected.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Guid? SelectedDepartmentId { get; set; }
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Guid? SelectedShiftGroupId { get; set; }
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<Employee> Employees { get; set; } = new();
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<ShiftAssignment> Assignments { get; set; } = new();
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<Department> Departments { get; set; } = new();
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<ShiftGroup> ShiftGroups { get; set; } = new();
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<ShiftDefinition> ShiftDefinitions { get; set; } = new();
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<Holidays> CompanyHolidays { get; set; } = new();
        /// <summary>
        /// Mirrors txtSearch.Text and is updated on every keystroke.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public string SearchText { get; set; } = "";

        /// <summary>
        /// Builds the controls only; the lookups stay empty until UpdateData binds their data
        /// sources.
        /// </summary>
        public WinShiftRosterControl()
        {
            InitializeUI();
        }

        private void InitializeUI()
        {
            // ================= TOP PANEL (Filteri) =================
            topPanel = new PanelControl { Dock = DockStyle.Top, Height = 55, BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder, BackColor = System.Drawing.Color.FromArgb(248, 249, 250) };

            var lblDepartments = new LabelControl { Text = "Odjeli:", Location = new System.Drawing.Point(15, 20), Font = new System.Drawing.Font("Segoe UI", 9, System.Drawing.FontStyle.Bold) };
            cmbDepartments = new LookUpEdit { Location = new System.Drawing.Point(65, 17), Width = 160 };
            cmbDepartments.Properties.DisplayMember = "Name";
            cmbDepartments.Properties.ValueMember = "Oid";
            cmbDepartments.Properties.NullText = "-- Svi odjeli --";
            cmbDepartments.Properties.Columns.Clear();
            cmbDepartments.Properties.Columns.Add(new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name"));
            cmbDepartments.Properties.ShowHeader = false;
            cmbDepartments.Properties.ShowFooter = false;
            // "as Guid?" yields null for the empty row, so choosing it clears the filter, and the
            // roster is recalculated at once.
            cmbDepartments.EditValueChanged += (s, e) => { SelectedDepartmentId = cmbDepartments.EditValue as Guid?; RefreshRoster(); };

            var lblShiftGroups = new LabelControl { Text = "Grupe:", Location = new System.Drawing.Point(245, 20), Font = new System.Drawing.Font("Segoe UI", 9, System.Drawing.FontStyle.Bold) };
            cmbShiftGroups = new LookUpEdit { Location = new System.Drawing.Point(295, 17), Width = 160 };
            cmbShiftGroups.Properties.DisplayMember = "Name";
            cmbShiftGroups.Properties.ValueMember = "Oid";
            cmbShiftGroups.Properties.NullText = "-- Sve grupe --";
            cmbShiftGroups.Properties.Columns.Clear();
            cmbShiftGroups.Properties.Columns.Add(new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name"));
            cmbShiftGroups.Properties.ShowHeader = false;
            cmbShiftGroups.Properties.ShowFooter = false;
            cmbShiftGroups.EditValueChanged += (s, e) => { SelectedShiftGroupId = cmbShiftGroups.EditValue as Guid?; RefreshRoster(); };

            var lblSearch = new LabelControl { Text = "Pretraga:", Location = new System.Drawing.Point(475, 20), Font = new System.Drawing.Font("Segoe UI", 9, System.Drawing.FontStyle.Bold) };
            txtSearch = new TextEdit { Location = new System.Drawing.Point(535, 17), Width = 180 };
            txtSearch.Properties.NullValuePrompt = "Upiši ime zaposlenika...";
            // Every keystroke triggers a full layout recalculation and repaint, with no delay
            // between them.
            txtSearch.TextChanged += (s, e) => { SearchText = txtSearch.Text; RefreshRoster(); };

            topPanel.Controls.AddRange(new Control[] { lblDepartments, cmbDepartments, lblShiftGroups, cmbShiftGroups, lblSearch, txtSearch });

            // ================= LEGEND PANEL (Legenda) =================
            legendPanel = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 45, BackColor = System.Drawing.Color.FromArgb(248, 249, 250), Padding = new Padding(10, 12, 10, 10) };

            // ================= MAIN SCROLLABLE AREA (Kanvas) =================
            scrollControl = new XtraScrollableControl { Dock = DockStyle.Fill };
            canvas = new ShiftRosterCanvas(this) { Location = new System.Drawing.Point(0, 0) };
            scrollControl.Controls.Add(canvas);

            // Windows Forms docks controls from the last added to the first, so topPanel and
            // legendPanel take their edges before the Fill area gets what remains; adding them in
            // another order would let the canvas area sit under them.
            this.Controls.Add(scrollControl);
            this.Controls.Add(legendPanel);
            this.Controls.Add(topPanel); // Top docking bottom-up processing
        }

        // Glavna metoda za refresh UI-a
        public void UpdateData(List<ShiftAssignment> assignments)
        {
            // A null argument becomes an empty list, so later code always sees a list.
            this.Assignments = assignments ?? new List<ShiftAssignment>();

            // Popuni Odjele u LookUp combo-u
            var deps = Departments.Select(d => new { Oid = (Guid?)d.Oid, d.Name }).ToList();
            // This row is the same anonymous type as the projected rows (same property names,
            // types and order), which is what lets Insert accept it. Three departments give four
            // rows, with the empty choice at index 0.
            deps.Insert(0, new { Oid = (Guid?)null, Name = "-- Svi odjeli --" });
            cmbDepartments.Properties.DataSource = deps;
            // Assigning EditValue can raise EditValueChanged, which sets the same Id again and
            // calls RefreshRoster. UpdateData may therefore repaint more than once.
            if (SelectedDepartmentId.HasValue) cmbDepartments.EditValue = SelectedDepartmentId.Value;

            // Popuni Grupe u LookUp combo-u
            var grps = ShiftGroups.Select(g => new { Oid = (Guid?)g.Oid, g.Name }).ToList();
            grps.Insert(0, new { Oid = (Guid?)null, Name = "-- Sve grupe --" });
            cmbShiftGroups.Properties.DataSource = grps;
            if (SelectedShiftGroupId.HasValue) cmbShiftGroups.EditValue = SelectedShiftGroupId.Value;

            // The legend is rebuilt before the refresh so its colours match the ShiftDefinitions
            // the canvas is about to draw.
            UpdateLegend();
            RefreshRoster();
        }

        private void UpdateLegend()
        {
            // The legend is rebuilt from scratch on each call, so repeated UpdateData calls do not
            // add duplicate entries.
            legendPanel.Controls.Clear();
            legendPanel.Controls.Add(new LabelControl { Text = "Legenda smjena:", Font = new System.Drawing.Font("Segoe UI", 9, System.Drawing.FontStyle.Bold), Margin = new Padding(0, 0, 10, 0) });

            foreach (var shift in ShiftDefinitions)
            {
                var colorBox = new Panel { Size = new System.Drawing.Size(16, 16), BackColor = shift.DisplayColor, Margin = new Padding(0, 0, 5, 0) };
                // Each entry reads as the name followed by the start and end times, for example
                // "Jutro (06:00-14:00)"; the escaped colon is needed in a custom time format
                // string.
                var lbl = new LabelControl { Text = $"{shift.Name} ({shift.StartTime:hh\\:mm}-{shift.EndTime:hh\\:mm})", Margin = new Padding(0, 0, 15, 0) };
                legendPanel.Controls.AddRange(new Control[] { colorBox, lbl });
            }

            // The two weekend swatches always follow the shift entries. Alpha 25 out of 255 makes
            // them faint grey and red.
            legendPanel.Controls.Add(new Panel { Size = new System.Drawing.Size(16, 16), BackColor = System.Drawing.Color.FromArgb(25, 128, 128, 128), Margin = new Padding(15, 0, 5, 0) });
            legendPanel.Controls.Add(new LabelControl { Text = "Subota", Margin = new Padding(0, 0, 15, 0) });

            legendPanel.Controls.Add(new Panel { Size = new System.Drawing.Size(16, 16), BackColor = System.Drawing.Color.FromArgb(25, 255, 0, 0), Margin = new Padding(0, 0, 5, 0) });
            legendPanel.Controls.Add(new LabelControl { Text = "Nedjelja", Margin = new Padding(0, 0, 15, 0) });
        }

        /// <summary>
        /// The layout is computed before Invalidate because Invalidate only queues a paint, and
        /// that paint must use the new layout.
        /// </summary>
        public void RefreshRoster()
        {
            canvas.CalculateLayout();
            canvas.Invalidate();
        }
    }
}
