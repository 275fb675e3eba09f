/*
 * Computes Monday-based weeks and day-granular date ranges for an absence timeline, and turns a
 * range into a filter that matches absences overlapping it.
 */
using DevExpress.Data.Filtering;
using cydevex.Module.BusinessObjects.HR;
using System;

namespace cydevex.Module.Code.HR {
    public static class AbsenceTimelineRange {
        public const string CriteriaKey = "GanttDateRange";

        public static DateTime StartOfWeek(DateTime date) {
            // DayOfWeek counts Sunday as 0, so adding 6 mod 7 gives the days since Monday: Sunday
            // (0) maps to 6 and Wednesday (3) maps to 2.
            int offset = ((int)date.DayOfWeek + 6) % 7;
            return date.Date.AddDays(-offset);
        }

        public static (DateTime From, DateTime To) GetDefaultRange() {
            var from = StartOfWeek(DateTime.Today);
            var to = from.AddDays(6).AddMonths(2);
            return (from, to);
        }

        public static bool ContainsToday(DateTime from, DateTime to) =>
            DateTime.Today >= from.Date && DateTime.Today <= to.Date;

        public static (DateTime From, DateTime To) Normalize(DateTime from, DateTime to) {
            from = from.Date;
            to = to.Date;
            return from <= to ? (from, to) : (to, from);
        }

        public static CriteriaOperator BuildCriteria(DateTime from, DateTime to) {
            var range = Normalize(from, to);
            from = range.From;
            to = range.To;
            // An exclusive bound of the next midnight keeps start dates that carry a time on the
            // last day. For example, to = 10th matches starts before the 11th.
            var toExclusive = to.AddDays(1);
            return CriteriaOperator.FromLambda<AbsenceRequest>(r => r.StartDate < toExclusive && r.EndDate >= from);
        }
    }
}
