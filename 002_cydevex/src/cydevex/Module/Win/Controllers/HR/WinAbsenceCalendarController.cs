/*
 * Colors the day cells in the drop-down calendars of an absence request's date editors: holidays
 * are red on gray, the employee's other approved absences green, and submitted ones yellow.
 * RefreshCalendarData rebuilds three date sets on activation and again whenever the Employee
 * property changes; the draw handler only reads them. OnViewControlsCreated hooks every date
 * editor's Popup event, and each popup attaches the draw handler to its calendar. The sets cover
 * the current and the next calendar year.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.HR;
using cydevex.Module.BusinessObjects;
using DevExpress.XtraEditors.Popup;

namespace cydevex.Module.Win.Controllers.HR
{
    public class WinAbsenceCalendarController : ObjectViewController<DetailView, AbsenceRequest>
    {
        /// <summary>
        /// All three sets hold dates without a time part, so the draw handler's Contains compares
        /// whole calendar days.
        /// </summary>
        private HashSet<DateTime> _holidays = new HashSet<DateTime>();
        private HashSet<DateTime> _requestedDates = new HashSet<DateTime>();
        private HashSet<DateTime> _approvedDates = new HashSet<DateTime>();

        protected override void OnActivated()
        {
            base.OnActivated();
            RefreshCalendarData();
            // The sets are filled before the subscription, so they are ready when the first
            // calendar is drawn.
            ObjectSpace.ObjectChanged += ObjectSpace_ObjectChanged;
        }

        private void ObjectSpace_ObjectChanged(object sender, ObjectChangedEventArgs e)
        {
            // Only a change of employee alters which absences are collected; edits to this
            // request's own dates don't matter, because the query leaves it out.
            if (e.PropertyName == "Employee")
            {
                RefreshCalendarData();
            }
        }

        private void RefreshCalendarData()
        {
            _holidays.Clear();
            _requestedDates.Clear();
            _approvedDates.Clear();

            var request = ViewCurrentObject;
            // With no current object all sets stay empty and no cell is colored.
            if (request == null) return;

            int currentYear = DateTime.Today.Year;
            DateTime minDate = new DateTime(currentYear, 1, 1);
            // The window runs from 1 January of this year to 31 December of next year; if today
            // falls in year Y, it spans Y and Y+1 entirely.
            DateTime maxDate = new DateTime(currentYear + 1, 12, 31);

            CriteriaOperator holidaysCrit = CriteriaOperator.Parse("Date >= ? And Date <= ?", minDate, maxDate);
            var holidays = ObjectSpace.GetObjects<Holidays>(holidaysCrit);
            // Assignment replaces the set cleared above; .Date drops any time part of the holiday.
            _holidays = new HashSet<DateTime>(holidays.Select(h => h.Date.Date));

            if (request.Employee != null)
            {
                // An absence overlaps the window when it ends on or after minDate and starts on or
                // before maxDate. The request being edited is left out by Oid, so its own days
                // aren't colored, and rejected requests are dropped.
                var criteria = CriteriaOperator.And(
                    CriteriaOperator.Parse("Employee.Oid = ?", request.Employee.Oid),
                    CriteriaOperator.Parse("Oid != ?", request.Oid),
                    CriteriaOperator.Parse("Status != ?", AbsenceStatus.Rejected),
                    CriteriaOperator.Parse("EndDate >= ? And StartDate <= ?", minDate, maxDate)
                );

                var absences = ObjectSpace.GetObjects<AbsenceRequest>(criteria);
                foreach (var absence in absences)
                {
                    // Clamping keeps the loop inside the window; an absence from late December of
                    // the previous year to 5 January is walked only from 1 January.
                    DateTime start = absence.StartDate < minDate ? minDate : absence.StartDate;
                    DateTime end = absence.EndDate > maxDate ? maxDate : absence.EndDate;

                    // Both ends are inclusive, so an absence whose start and end fall on the same
                    // day adds exactly one date.
                    for (DateTime d = start.Date; d <= end.Date; d = d.AddDays(1))
                    {
                        // Statuses other than Approved and Submitted fetched by the query fall
                        // into neither set.
                        if (absence.Status == AbsenceStatus.Approved)
                            _approvedDates.Add(d);
                        else if (absence.Status == AbsenceStatus.Submitted)
                            _requestedDates.Add(d);
                    }
                }
            }
        }

        protected override void OnViewControlsCreated()
        {
            base.OnViewControlsCreated();
            foreach (var editor in View.GetItems<DevExpress.ExpressApp.Win.Editors.DatePropertyEditor>())
            {
                if (editor.Control is DevExpress.XtraEditors.PopupBaseEdit popupEdit)
                {
                    popupEdit.Popup += Control_Popup;
                }
            }
        }

        private void Control_Popup(object sender, EventArgs e)
        {
            if (sender is DevExpress.Utils.Win.IPopupControl popupControl)
            {
                if (popupControl.PopupWindow is PopupDateEditForm popupForm)
                {
                    // Uklanjamo listener (pretplatu) ako je već dodana da se ne poziva više puta koda
                    popupForm.Calendar.CustomDrawDayNumberCell -= Calendar_CustomDrawDayNumberCell;
                    popupForm.Calendar.CustomDrawDayNumberCell += Calendar_CustomDrawDayNumberCell;
                }
            }
        }

        private void Calendar_CustomDrawDayNumberCell(object sender, DevExpress.XtraEditors.Calendar.CustomDrawDayNumberCellEventArgs e)
        {
            DateTime date = e.Date.Date;

            // The branch order sets precedence: a holiday inside an approved absence is drawn as a
            // holiday, and approved beats submitted. Days in no set keep the calendar's default
            // style.
            if (_holidays.Contains(date))
            {
                e.Style.ForeColor = Color.Red;
                e.Style.BackColor = Color.LightGray;
                e.Style.Font = new Font(e.Style.Font, FontStyle.Bold);
            }
            else if (_approvedDates.Contains(date))
            {
                e.Style.BackColor = Color.LightGreen;
                e.Style.ForeColor = Color.Black;
            }
            else if (_requestedDates.Contains(date))
            {
                e.Style.BackColor = Color.LightYellow;
                e.Style.ForeColor = Color.Black;
            }
        }

        protected override void OnDeactivated()
        {
            ObjectSpace.ObjectChanged -= ObjectSpace_ObjectChanged;
            // This detaches Popup from the same editors that OnViewControlsCreated hooked.
            foreach (var editor in View.GetItems<DevExpress.ExpressApp.Win.Editors.DatePropertyEditor>())
            {
                if (editor.Control is DevExpress.XtraEditors.PopupBaseEdit popupEdit)
                {
                    popupEdit.Popup -= Control_Popup;
                }
            }
            base.OnDeactivated();
        }
    }
}
