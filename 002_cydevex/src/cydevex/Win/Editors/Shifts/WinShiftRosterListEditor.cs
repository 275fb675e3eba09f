/*
 * Connects a shift assignment list view to WinShiftRosterControl. Setup keeps the collection
 * source's object space, and CreateControlsCore builds the control with the current user's id.
 * Each AssignDataSourceToControl call, which Refresh also makes, reloads employees, departments,
 * shift groups, shift definitions and holidays from that object space, then hands over the
 * assignments, so the lookups are rebuilt with every data change. The editor offers no selection.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.HR.Shifts;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Editors;

namespace cydevex.Win.Editors.Shifts
{
    /// <summary>
    /// Shows a list view of shift assignments (the roster view, ShiftAssignment_ListView_Roster) in
    /// WinShiftRosterControl: the view's assignments, and from its object space the active
    /// employees of shift groups or with an assignment, the departments, shift groups, shift
    /// definitions other than the standard fixed ones, and the holidays.
    /// </summary>
    [ListEditor(typeof(ShiftAssignment), false)]
    public class WinShiftRosterListEditor : ListEditor, IComplexListEditor
    {
        /// <summary>
        /// The view id under which this editor is registered and the roster is opened from
        /// navigation.
        /// </summary>
        public const string RosterListViewId = "ShiftAssignment_ListView_Roster";

        private WinShiftRosterControl? control;
        private IObjectSpace? objectSpace;

        public WinShiftRosterListEditor(DevExpress.ExpressApp.Model.IModelListView modelView) : base(modelView) { }

        public void Setup(CollectionSourceBase collectionSource, XafApplication application)
        {
            objectSpace = collectionSource.ObjectSpace;
        }

        protected override object CreateControlsCore()
        {
            control = new WinShiftRosterControl { Dock = System.Windows.Forms.DockStyle.Fill, CurrentUserId = SecuritySystem.CurrentUserId as Guid? };
            return control;
        }

        protected override void AssignDataSourceToControl(object dataSource)
        {
            // Nothing happens until both Setup and CreateControlsCore have run.
            if (control == null || objectSpace == null) return;
            var assignments = (dataSource as IEnumerable)?.OfType<ShiftAssignment>().ToList() ?? new List<ShiftAssignment>();
            // Employees outside any shift group are still shown when the list holds an assignment
            // for them.
            var withAssignment = new HashSet<Guid>(assignments.Where(a => a.Employee != null).Select(a => a.Employee.Oid));
            control.Employees = objectSpace.GetObjects<Employee>(CriteriaOperator.Parse("EmploymentEnd Is Null Or EmploymentEnd >= ?", DateTime.Today))
                .Where(e => e.ShiftGroup != null || withAssignment.Contains(e.Oid))
                .OrderBy(e => e.LastName).ThenBy(e => e.FirstName).ToList();
            control.Departments = objectSpace.GetObjects<Department>(CriteriaOperator.Parse("IsActive = true")).OrderBy(d => d.Name).ToList();
            control.ShiftGroups = objectSpace.GetObjects<ShiftGroup>().OrderBy(g => g.Name).ToList();
            // Standard fixed shifts are left out, matching the canvas, which does not draw them.
            control.ShiftDefinitions = objectSpace.GetObjects<ShiftDefinition>().Where(d => !d.IsStandardFixedShift).OrderBy(d => d.StartTime).ToList();
            control.CompanyHolidays = objectSpace.GetObjects<Holidays>().ToList();
            control.UpdateData(assignments);
        }

        public override SelectionType SelectionType => SelectionType.None;
        public override IList GetSelectedObjects() => Array.Empty<object>();
        /// <summary>
        /// Refresh reloads everything, lookups included, for the current DataSource.
        /// </summary>
        public override void Refresh() => AssignDataSourceToControl(DataSource);
        public override void Dispose() => control?.Dispose();
    }
}
