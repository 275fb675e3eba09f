/*
 * Adds a popup action to two absence request list views that creates approved absence requests for
 * many employees at once. The popup shows a non-persistent wizard whose employee list is rebuilt
 * from the database whenever scope, dates or department change, and it flags employees who already
 * have overlapping absences. On confirmation, each included employee gets an approved request in a
 * new object space. For a vacation category, employees whose balance preview shows a shortfall are
 * skipped and listed in a warning. The new requests are committed together, and the list is then
 * refreshed.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl.PermissionPolicy;
using DevExpress.Data.Filtering;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.HR.CollectiveLeave;
using cydevex.Module.Code.HR;
using cydevex.Module.Code.HR.Absence;

namespace cydevex.Module.Controllers.HR;

public class CollectiveLeaveWizardViewController : ViewController<ListView>
{
    private readonly PopupWindowShowAction _showCollectiveLeaveWizardAction;

    public CollectiveLeaveWizardViewController()
    {
        TargetObjectType = typeof(AbsenceRequest);
        TargetViewType = ViewType.ListView;
        // The semicolon-separated ids let the controller activate on both list views.
        TargetViewId = "AbsenceRequestToApproveListView;AbsenceRequestAll_ListView";

        // Independent selection keeps the action available with no rows selected, since the wizard
        // never reads the selection.
        _showCollectiveLeaveWizardAction = new PopupWindowShowAction(this, "ShowCollectiveLeaveWizard", PredefinedCategory.Edit)
        {
            Caption = "Kreiraj kolektivni",
            ImageName = "Action_CreateDashboard",
            ToolTip = "Otvara čarobnjak za masovno generiranje kolektivnog godišnjeg odmora.",
            SelectionDependencyType = SelectionDependencyType.Independent
        };

        _showCollectiveLeaveWizardAction.CustomizePopupWindowParams += ShowCollectiveLeaveWizardAction_CustomizePopupWindowParams;
        _showCollectiveLeaveWizardAction.Execute += ShowCollectiveLeaveWizardAction_Execute;
    }

    private void ShowCollectiveLeaveWizardAction_CustomizePopupWindowParams(object sender, CustomizePopupWindowParamsEventArgs e)
    {
        var nonPersistentOS = (NonPersistentObjectSpace)Application.CreateObjectSpace<CollectiveLeaveWizard>();

        // The wizard is non-persistent, so employees and absences are read through an additional
        // object space; one is added only when none can create Employee, and
        // RefreshWizardEmployees looks it up again the same way.
        var employeesOS = nonPersistentOS.AdditionalObjectSpaces.FirstOrDefault(os => os.CanInstantiate(typeof(Employee)));
        if (employeesOS == null)
        {
            employeesOS = Application.CreateObjectSpace<Employee>();
            nonPersistentOS.AdditionalObjectSpaces.Add(employeesOS);
        }

        var wizard = nonPersistentOS.CreateObject<CollectiveLeaveWizard>();
        // Both dates default to tomorrow, giving a one-day range.
        wizard.StartDate = DateTime.Today.AddDays(1);
        wizard.EndDate = DateTime.Today.AddDays(1);
        // Department is prefilled from the current user's own employee record when one exists and
        // has a department; otherwise it stays unset.
        if (this.Application.Security.User is PermissionPolicyUser user)
        {
            var currentEmployee = employeesOS.FindObject<Employee>(CriteriaOperator.Parse("Oid = ?", user.Oid));
            if (currentEmployee?.Department != null)
            {
                wizard.Department = currentEmployee.Department;
            }
        }

        // Subscribing lets later edits in the popup rebuild the list; the first build is called
        // directly because no change has fired yet.
        nonPersistentOS.ObjectChanged += NonPersistentOS_ObjectChanged;
        RefreshWizardEmployees(wizard, nonPersistentOS);

        var detailView = Application.CreateDetailView(nonPersistentOS, wizard);
        detailView.ViewEditMode = DevExpress.ExpressApp.Editors.ViewEditMode.Edit;
        e.View = detailView;
    }

    private void NonPersistentOS_ObjectChanged(object sender, ObjectChangedEventArgs e)
    {
        if (e.Object is CollectiveLeaveWizard wizard)
        {
            // Only these wizard properties trigger a rebuild; edits to items, such as unticking
            // IsIncluded, arrive with a different object and are ignored.
            if (e.PropertyName == "Scope" || e.PropertyName == "StartDate" || e.PropertyName == "EndDate" || e.PropertyName == "Department" || e.PropertyName == "Department!")
            {
                RefreshWizardEmployees(wizard, (IObjectSpace)sender);
            }
        }
    }

    private static void RefreshWizardEmployees(CollectiveLeaveWizard wizard, IObjectSpace nonPersistentOS)
    {
        // Clearing first means every rebuild resets all items to included, discarding earlier
        // unticks.
        wizard.Employees.Clear();
        var employeesOS = ((NonPersistentObjectSpace)nonPersistentOS).AdditionalObjectSpaces.FirstOrDefault(os => os.CanInstantiate(typeof(Employee)));
        if (employeesOS == null) return;

        var session = ((DevExpress.ExpressApp.Xpo.XPObjectSpace)employeesOS).Session;

        // A null filter returns every employee, which applies to any scope other than Department;
        // Department scope without a department leaves the list empty.
        CriteriaOperator filter = null;
        if (wizard.Scope == CollectiveLeaveScope.Department && wizard.Department != null)
        {
            filter = CriteriaOperator.Parse("Department = ?", wizard.Department);
        }
        else if (wizard.Scope == CollectiveLeaveScope.Department && wizard.Department == null)
        {
            return;
        }

        var allEmployees = employeesOS.GetObjects<Employee>(filter).ToList();
        
        // The database query is widened by one day on each side, and the exact date-only test runs
        // in memory below; e.g. for a wizard range 10th–12th the query takes requests touching the
        // 9th–13th, but one ending on the 9th is then dropped.
        var searchStart = wizard.StartDate.Date.AddDays(-1);
        var searchEnd = wizard.EndDate.Date.AddDays(1);
        
        // One query loads every non-cancelled candidate for all employees, instead of one query
        // per employee; only cancelled requests are excluded here.
        var allOverlapping = session.Query<AbsenceRequest>()
            .Where(r => r.Status != AbsenceStatus.Cancelled && 
                        r.StartDate <= searchEnd && r.EndDate >= searchStart)
            .Select(r => new { EmployeeOid = r.Employee.Oid, r.StartDate, r.EndDate })
            .ToList();

        var wizardStart = wizard.StartDate.Date;
        var wizardEnd = wizard.EndDate.Date;

        foreach (var emp in allEmployees)
        {
            var item = nonPersistentOS.CreateObject<CollectiveLeaveEmployeeItem>();
            item.Employee = emp;
            item.IsIncluded = true;
            
            // Two ranges overlap when each starts on or before the other's end; an existing 05–10
            // and a wizard range of 10–14 overlap on the 10th.
            var overlapping = allOverlapping.Where(o =>
                o.EmployeeOid == emp.Oid &&
                o.StartDate.Date <= wizardEnd && o.EndDate.Date >= wizardStart
            ).ToList();

            if (overlapping.Count > 0)
            {
                // An overlap is only reported; the item stays included, and Execute does not check
                // overlaps again.
                item.HasOverlap = true;
                var dates = overlapping.Select(o => $"od {o.StartDate:dd.MM.yyyy} do {o.EndDate:dd.MM.yyyy}");
                item.OverlapDetails = "Već ima upisano: " + string.Join(", ", dates);
            }
            else
            {
                item.HasOverlap = false;
                item.OverlapDetails = string.Empty;
            }

            wizard.Employees.Add(item);
        }
    }

    private void ShowCollectiveLeaveWizardAction_Execute(object sender, PopupWindowShowActionExecuteEventArgs e)
    {
        if (e.PopupWindowViewCurrentObject is not CollectiveLeaveWizard wizard) return;

        string userName = Application.Security.UserName;
        var skippedEmployees = new List<string>();
        int successfulCount = 0;

        using (IObjectSpace os = Application.CreateObjectSpace<AbsenceRequest>())
        {
            var session = ((DevExpress.ExpressApp.Xpo.XPObjectSpace)os).Session;
            // The settings must name the absence type for group absences; otherwise nothing is
            // created and the user sees this message.
            var settings = HR_Settings.GetInstance(session);
            if (settings.VacationTypeForGroupAbsenceSet == null)
                throw new UserFriendlyException("Greška: U 'HR Postavkama' nije definiran 'Tip odsustva za grupno odsustvo'!");

            var vacationType = os.GetObject<AbsenceType>(settings.VacationTypeForGroupAbsenceSet);
            // Only the Vacation category triggers balance checks; any other type, or one that
            // cannot be loaded, creates requests without them.
            bool isAnnual = vacationType?.Category == AbsenceCategory.Vacation;

            foreach (var item in wizard.Employees)
            {
                if (item.IsIncluded)
                {
                    // The item's employee belongs to the wizard's object space, so it is
                    // re-fetched into this one before being assigned.
                    var emp = os.GetObject<Employee>(item.Employee);
                    if (emp == null) continue;

                    if (isAnnual)
                    {
                        var preview = AbsenceBalanceService.Preview(session, emp, wizard.StartDate, wizard.EndDate);
                        // A positive shortfall skips the employee and records the year the preview
                        // reports, or the start year when none is given.
                        if (preview.Shortfall > 0)
                        {
                            skippedEmployees.Add($"{emp.FullName} ({preview.ShortfallYear ?? wizard.StartDate.Year}. godina, nedostaje dana: {preview.Shortfall})");
                            continue;
                        }
                    }

                    successfulCount++;
                    var req = os.CreateObject<AbsenceRequest>();
                    req.Employee = emp;
                    // An employee without a manager is set as their own manager.
                    req.Manager = emp.Manager ?? emp;
                    req.StartDate = wizard.StartDate;
                    req.EndDate = wizard.EndDate;
                    req.AbsenceType = vacationType;
                    req.RequestDate = DateTime.Now;
                    req.ManagerComment = $"Kolektivni godišnji upisan by: {userName} dana {DateTime.Now:dd.MM.yyyy HH:mm}";
                    // Requests are created already approved, without going through submission.
                    req.Status = AbsenceStatus.Approved;
                    req.DecisionSent = null;
                    req.EmailSent = DateTime.Now;
                }
            }

            // A single commit saves all created requests before the object space is disposed.
            os.CommitChanges();
        }

        // Refreshing the list's own object space makes the newly committed requests appear.
        View.ObjectSpace.Refresh();

        DevExpress.ExpressApp.MessageOptions options;
        // The warning stays up for 30 seconds instead of 6, because it lists each skipped employee
        // who must be handled manually.
        if (skippedEmployees.Count == 0)
        {
            options = new MessageOptions
            {
                Duration = 6000,
                Message = "Kolektivni godišnji odmor uspješno je generiran! Pozadinski servis će automatski poslati obavijesti.",
                Type = InformationType.Success
            };
        }
        else
        {
            options = new MessageOptions
            {
                Duration = 30000,
                Message = $"Kolektivni godišnji odmor generiran je za {successfulCount} zaposlenika. " +
                          $"Zbog nedovoljnog salda zahtjev NIJE kreiran za {skippedEmployees.Count} zaposlenika, potrebno ih je riješiti ručno: " +
                          string.Join("; ", skippedEmployees) + ".",
                Type = InformationType.Warning
            };
        }
        Application.ShowViewStrategy.ShowMessage(options);
    }
}
