using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.HR;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Editors;

namespace cydevex.Module.Win.Editors.Odsustva
{
    /// <summary>
    /// List editor of the company absence view (AbsenceRequestCompany_ListView): shows the requests
    /// of the list in a WinGanttControl. The date range of the control is the list's
    /// AbsenceTimelineRange criterion, so only requests touching the range are loaded.
    /// </summary>
    [ListEditor(typeof(AbsenceRequest), false)]
    public class WinGanttListEditor : ListEditor, IComplexListEditor
    {
        private WinGanttControl control;
        private CollectionSourceBase collectionSource;
        private (DateTime From, DateTime To) range = AbsenceTimelineRange.GetDefaultRange();

        public WinGanttListEditor(DevExpress.ExpressApp.Model.IModelListView modelView) : base(modelView) { }

        public void Setup(CollectionSourceBase collectionSource, XafApplication application)
        {
            this.collectionSource = collectionSource;
            collectionSource.Criteria[AbsenceTimelineRange.CriteriaKey] = AbsenceTimelineRange.BuildCriteria(range.From, range.To);
        }

        protected override object CreateControlsCore()
        {
            control = new WinGanttControl { CurrentUserId = SecuritySystem.CurrentUserId as Guid? };
            var space = collectionSource.ObjectSpace;
            DateTime today = DateTime.Today;
            // Employees still employed today; departments, types and holidays for the filters, legend and shading.
            control.Employees = space.GetObjects<Employee>(CriteriaOperator.Parse("EmploymentEnd Is Null Or EmploymentEnd >= ?", today)).ToList();
            control.Departments = space.GetObjects<Department>().OrderBy(d => d.Name).ToList();
            control.AbsenceTypes = space.GetObjects<AbsenceType>().OrderBy(t => t.Name).ToList();
            control.CompanyHolidays = space.GetObjects<Holidays>().ToList();
            control.SetDateRange(range.From, range.To);
            control.DateRangeChanged += (s, e) => ApplyRange(control.DateFrom, control.DateTo);
            control.ResetDateRangeRequested += (s, e) => {
                var defaultRange = AbsenceTimelineRange.GetDefaultRange();
                control.SetDateRange(defaultRange.From, defaultRange.To);
                ApplyRange(defaultRange.From, defaultRange.To);
            };
            return control;
        }

        /// <summary>Setting the criterion reloads the list; the shell then hands the new list to AssignDataSourceToControl.</summary>
        private void ApplyRange(DateTime from, DateTime to)
        {
            range = AbsenceTimelineRange.Normalize(from, to);
            collectionSource.Criteria[AbsenceTimelineRange.CriteriaKey] = AbsenceTimelineRange.BuildCriteria(range.From, range.To);
        }

        protected override void AssignDataSourceToControl(object dataSource)
        {
            control?.UpdateData((dataSource as IEnumerable)?.OfType<AbsenceRequest>().ToList());
        }

        public override SelectionType SelectionType => SelectionType.None;

        public override IList GetSelectedObjects() => new List<object>();

        public override void Refresh() => AssignDataSourceToControl(DataSource);

        public override void Dispose() => control?.Dispose();
    }
}
