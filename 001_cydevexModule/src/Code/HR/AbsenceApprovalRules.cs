/*
 * Decides who may approve or reject an absence request and which status strings count as a
 * decision. The user decides if they are the request's manager, or if they are the substitute on
 * one of that manager's approved absences that covers the given day.
 */
using cydevex.Module.BusinessObjects.HR;
using System;
using System.Linq;

namespace cydevex.Module.Code.HR {
    public static class AbsenceApprovalRules {
        public static bool IsDecision(AbsenceStatus status)
            => status == AbsenceStatus.Approved || status == AbsenceStatus.Rejected;

        /// <summary>
        /// Only the exact, case-sensitive names "Approved" and "Rejected" parse. Anything else,
        /// including null, returns false and sets the decision to Draft.
        /// </summary>
        public static bool TryParseDecision(string value, out AbsenceStatus decision) {
            switch (value) {
                case nameof(AbsenceStatus.Approved):
                    decision = AbsenceStatus.Approved;
                    return true;
                case nameof(AbsenceStatus.Rejected):
                    decision = AbsenceStatus.Rejected;
                    return true;
                default:
                    decision = AbsenceStatus.Draft;
                    return false;
            }
        }

        public static bool MayDecide(AbsenceRequest request, Guid userOid, DateTime today,
                IQueryable<AbsenceRequest> absences) {
            if (request == null) throw new ArgumentNullException(nameof(request));
            if (absences == null) throw new ArgumentNullException(nameof(absences));
            // A request without a manager, or an empty user id, returns false instead of throwing.
            // The substitute check runs as one Any query over absences and compares whole days, so
            // an absence ending today still counts.
            if (request.Manager == null || userOid == Guid.Empty) return false;

            var managerOid = request.Manager.Oid;
            if (managerOid == userOid) return true;

            var day = today.Date;
            return absences.Any(a => a.Status == AbsenceStatus.Approved &&
                    a.Employee.Oid == managerOid &&
                    a.StartDate.Date <= day && a.EndDate.Date >= day &&
                    a.Substitute != null &&
                    a.Substitute.Oid == userOid);
        }
    }
}
