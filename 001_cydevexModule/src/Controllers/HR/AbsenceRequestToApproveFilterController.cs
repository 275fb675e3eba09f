/*
 * Restricts the approval list of absence requests to submitted requests the current user may
 * decide on, by setting one named criterion on the collection source when the view activates. HR
 * or administrative roles see all submitted requests. Other users see requests where they are the
 * manager or the employee's first or second manager. Managers who stand in as substitute for
 * absent colleagues also see those colleagues' requests. Unless the HR settings allow
 * self-approval for this user, the user's own requests are excluded.
 */
using System;
using System.Linq;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.Persistent.BaseImpl.PermissionPolicy;
using DevExpress.Data.Filtering;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.HR;

namespace cydevex.Module.Controllers.HR;

public class AbsenceRequestToApproveFilterController : ObjectViewController<ListView, AbsenceRequest>
{
    public AbsenceRequestToApproveFilterController()
    {
        TargetViewId = "AbsenceRequestToApproveListView";
    }

    protected override void OnActivated()
    {
        base.OnActivated();
        ApplyOptimizedApprovalFilter();
    }

    private void ApplyOptimizedApprovalFilter()
    {
        // A user who is not an Employee gets no filter, so the view keeps whatever criteria it
        // already had.
        if (this.Application.Security.User is not Employee currentUser)
            return;

        var settings = HR_Settings.GetInstance(this.ObjectSpace);
        bool isSelfApprovalAllowed = settings?.SelfApprovalAllowedEmployees != null
            && settings.SelfApprovalAllowedEmployees.Any(e => e.Oid == currentUser.Oid);

        // A role named "hr" in any letter case, or any administrative role, is enough for the HR
        // branch.
        bool isHrManager = currentUser.Roles != null
            && currentUser.Roles.Any(r => r.Name.Equals("hr", StringComparison.OrdinalIgnoreCase) || r.IsAdministrative);

        if (isHrManager)
        {
            var filter = CriteriaOperator.Parse("[Status] = ?", AbsenceStatus.Submitted);
            if (!isSelfApprovalAllowed)
            {
                filter = CriteriaOperator.And(filter, CriteriaOperator.Parse("[Employee.Oid] != ?", currentUser.Oid));
            }
            View.CollectionSource.Criteria["ApprovalFilter"] = filter;
            return;
        }

        DateTime today = DateTime.Today;
        // Collects employees on an approved absence today that names the current user as
        // substitute; both dates are inclusive, so an absence ending today still counts.
        var employeesCurrentlyOutOfOffice = ObjectSpace.GetObjectsQuery<AbsenceRequest>()
            .Where(r => r.Substitute != null && r.Substitute.Oid == currentUser.Oid
                     && r.Status == AbsenceStatus.Approved
                     && r.StartDate <= today && r.EndDate >= today
                     && r.Employee != null)
            .Select(r => r.Employee.Oid)
            .Distinct()
            .ToList();

        var normalFilter = CriteriaOperator.Parse("[Manager.Oid] = ? OR [Employee.Manager.Oid] = ? OR [Employee.Manager2.Oid] = ?",
            currentUser.Oid, currentUser.Oid, currentUser.Oid);

        CriteriaOperator visibilityFilter;
        // Substitute visibility is added only for users flagged as managers; it covers requests
        // naming this user as substitute whose manager, or whose employee's manager, is one of the
        // absent employees.
        if (employeesCurrentlyOutOfOffice.Count > 0 && currentUser.IsManager)
        {
            var substituteFilter = CriteriaOperator.And(CriteriaOperator.Parse("[Substitute.Oid] = ?", currentUser.Oid),
                CriteriaOperator.Or(new InOperator("Manager.Oid", employeesCurrentlyOutOfOffice), new InOperator("Employee.Manager.Oid", employeesCurrentlyOutOfOffice)));
            visibilityFilter = CriteriaOperator.Or(normalFilter, substituteFilter);
        }
        else
        {
            visibilityFilter = normalFilter;
        }

        var finalFilter = CriteriaOperator.And(CriteriaOperator.Parse("[Status] = ?", AbsenceStatus.Submitted), visibilityFilter);
        if (!isSelfApprovalAllowed)
        {
            finalFilter = CriteriaOperator.And(finalFilter, CriteriaOperator.Parse("[Employee.Oid] != ?", currentUser.Oid));
        }

        // Writing under the same key replaces this controller's earlier filter instead of stacking
        // a second one.
        View.CollectionSource.Criteria["ApprovalFilter"] = finalFilter;
    }
}
