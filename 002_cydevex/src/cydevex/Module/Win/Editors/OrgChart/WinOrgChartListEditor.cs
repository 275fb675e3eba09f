/*
 * Builds an organisation chart of active employees for a list view and hands it to a
 * WinOrgChartControl. Setup stores the object space and optional services, CreateControlsCore
 * creates the control and calls LoadData, and LoadData queries employees, turns them into
 * EmployeeNode trees keyed by Oid and passes the root list to the control. When more than one
 * employee is on the executive board, they are merged into one combo root that also takes their
 * reports. Employees who manage themselves trigger an e-mail to HR at most once a day. Closed
 * manager chains are broken so that every node is shown.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using cydevex.Module.BusinessObjects;
using cydevex.Module.BusinessObjects.ControlRoom;
using cydevex.Module.BusinessObjects.HR;
using DevExpress.Data.Filtering;
using DevExpress.Drawing;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Win.Editors;
using DevExpress.Persistent.BaseImpl;
using cydevex.Module.Code.Editors;

namespace cydevex.Module.Win.Editors.OrgChart
{
    /// <summary>
    /// Registers the editor for Employee list views without making it the default one.
    /// </summary>
    [ListEditor(typeof(Employee), false)]
    public class WinOrgChartListEditor : ListEditor, IComplexListEditor
    {
        /// <summary>
        /// Created in CreateControlsCore; LayoutType and LoadData check it for null because they
        /// can run before that.
        /// </summary>
        private WinOrgChartControl control;
        private IObjectSpace objectSpace;
        private cydevex.Module.Services.IErrorLoggingService? errorLogger;
        private DevExpress.ExpressApp.IObjectSpaceProvider? objectSpaceProvider;

        /// <summary>
        /// Kept separately so a layout chosen before the control exists is applied by LoadData
        /// later.
        /// </summary>
        private OrgChartLayoutType _layoutType;
        public OrgChartLayoutType LayoutType
        {
            get => _layoutType;
            set
            {
                _layoutType = value;
                // Only redraws when data is already loaded; otherwise the value waits in the
                // field. The current roots are passed again so the control re-lays them out with
                // the new layout.
                if (control != null && control.RootNodes.Count > 0)
                {
                    control.LayoutType = value;
                    control.SetData(control.RootNodes);
                }
            }
        }

        public WinOrgChartListEditor(DevExpress.ExpressApp.Model.IModelListView modelView) : base(modelView) { }

        /// <summary>
        /// Must run before CreateControlsCore, because LoadData needs objectSpace and the control
        /// is given both services. A service that is not registered leaves its field null, and
        /// every use checks for that.
        /// </summary>
        public void Setup(CollectionSourceBase collectionSource, XafApplication application)
        {
            objectSpace = collectionSource.ObjectSpace;

            errorLogger = application.ServiceProvider.GetService(typeof(cydevex.Module.Services.IErrorLoggingService)) as cydevex.Module.Services.IErrorLoggingService;
            objectSpaceProvider = application.ServiceProvider.GetService(typeof(DevExpress.ExpressApp.IObjectSpaceProvider)) as DevExpress.ExpressApp.IObjectSpaceProvider;
        }

        protected override object CreateControlsCore()
        {
            // The control is assigned before LoadData, so LoadData's control != null branch can
            // hand it the data.
            control = new WinOrgChartControl();
            control.ErrorLogger = errorLogger;
            control.ObjectSpaceProvider = objectSpaceProvider;
            LoadData();
            return control;
        }

        private void LoadData()
        {
            try
            {
                // Active means no end date or an end date from today on, so an employee who leaves
                // today still appears.
                var employees = objectSpace.GetObjects<Employee>(CriteriaOperator.Parse("EmploymentEnd Is Null Or EmploymentEnd >= ?", DateTime.Today)).ToList();

                // With no employees the control gets no data and keeps its empty state.
                if (!employees.Any()) return;

                // An employee counts if either Manager or Manager2 points to themselves.
                var selfManagers = employees.Where(e => (e.Manager != null && e.Manager.Oid == e.Oid) || (e.Manager2 != null && e.Manager2.Oid == e.Oid)).ToList();
                if (selfManagers.Any())
                {
                    NotifyHRAboutSelfManagers(selfManagers);
                }

                // Each count includes employees who have e as Manager or Manager2, excluding e
                // itself. Someone with e in both fields is counted once because the two tests are
                // ORed.
                var allNodes = employees.Select(e => new EmployeeNode
                {
                    Oid = e.Oid,
                    FullName = e.FullName,
                    Department = e.Department?.LocalizedDisplayName,
                    JobTitle = e.JobTitle?.LocalizedDisplayName,
                    JobTitle2 = e.JobTitle2?.LocalizedDisplayName,
                    JobTitle3 = e.JobTitle3?.LocalizedDisplayName,
                    DirectReportsCount = employees.Count(x =>
                        (x.Manager != null && x.Manager.Oid == e.Oid && x.Oid != e.Oid) ||
                        (x.Manager2 != null && x.Manager2.Oid == e.Oid && x.Oid != e.Oid)
                    )
                }).ToList();

                var executiveEmployees = employees.Where(e => e.IsExecutiveBoard).ToList();
                EmployeeNode? comboNode = null;

                // A single executive gets no combo node and is placed like any other employee.
                if (executiveEmployees.Count > 1)
                {
                    comboNode = new EmployeeNode
                    {
                        Oid = Guid.NewGuid(),
                        IsComboNode = true,
                        IsExpanded = true,
                        ComboMembers = allNodes.Where(n => executiveEmployees.Any(e => e.Oid == n.Oid)).ToList()
                    };

                    // Counts employees whose Manager or Manager2 is any executive, including
                    // executives who report to other executives. For example, three executives
                    // with ten such employees give 10.
                    comboNode.DirectReportsCount = employees.Count(x =>
                        (x.Manager != null && executiveEmployees.Any(e => e.Oid == x.Manager.Oid)) ||
                        (x.Manager2 != null && executiveEmployees.Any(e => e.Oid == x.Manager2.Oid))
                    );
                }

                List<EmployeeNode> realRootNodes = new List<EmployeeNode>();

                foreach (var node in allNodes)
                {
                    var emp = employees.First(x => x.Oid == node.Oid);

                    // Executives already sit in ComboMembers, so they are not placed again as
                    // children or roots.
                    if (comboNode != null && emp.IsExecutiveBoard)
                    {
                        continue;
                    }

                    // Anyone reporting to an executive through either field goes under the combo
                    // node, even when their other manager is not an executive.
                    if (comboNode != null && ((emp.Manager != null && executiveEmployees.Any(e => e.Oid == emp.Manager.Oid)) || (emp.Manager2 != null && executiveEmployees.Any(e => e.Oid == emp.Manager2.Oid))))
                    {
                        comboNode.Children.Add(node);
                        continue;
                    }

                    // Outside the combo case, Manager wins and Manager2 is used only when Manager
                    // is null.
                    var activeManager = emp.Manager ?? emp.Manager2;

                    // A manager who is not in the active list, for example because their
                    // employment has ended, makes the employee a root instead of dropping them.
                    if (activeManager == null || activeManager.Oid == emp.Oid || !allNodes.Any(n => n.Oid == activeManager.Oid))
                    {
                        node.IsExpanded = true;
                        realRootNodes.Add(node);
                    }
                    else
                    {
                        var managerNode = allNodes.First(n => n.Oid == activeManager.Oid);
                        if (managerNode.Oid != node.Oid)
                        {
                            managerNode.Children.Add(node);
                        }
                    }
                }

                // Index 0 puts the executive group first among the roots.
                if (comboNode != null) realRootNodes.Insert(0, comboNode);

                // Nodes not reachable from any root belong to (or hang below) a closed manager
                // chain. One node of each chain is detached from its manager and shown as a root,
                // and each chain is logged.
                while (true)
                {
                    // Reachability is recomputed on each pass, because detaching a node can make a
                    // whole subtree reachable.
                    var reachable = new HashSet<EmployeeNode>();
                    CollectReachable(realRootNodes, reachable);
                    var orphan = allNodes.FirstOrDefault(n => !reachable.Contains(n));
                    if (orphan == null) break;

                    var fallbackRoot = orphan;
                    var visited = new HashSet<EmployeeNode>();
                    // Climbs from child to parent until a node repeats, which leaves fallbackRoot
                    // on the cycle. Example: A reports to B and B to A; starting at A the walk
                    // visits B, returns to A and stops with A. An unreachable node always has a
                    // parent, since every non-root, non-combo node was added to one manager's
                    // Children.
                    while (visited.Add(fallbackRoot))
                    {
                        fallbackRoot = allNodes.First(p => p.Children.Contains(fallbackRoot));
                    }

                    // Removing the node from every parent breaks the cycle, and its subtree then
                    // hangs from a root. Each pass fixes one cycle and logs it once.
                    foreach (var parent in allNodes) parent.Children.Remove(fallbackRoot);
                    fallbackRoot.IsExpanded = true;
                    realRootNodes.Add(fallbackRoot);

                    errorLogger?.LogException(objectSpaceProvider, new Exception("Detektirana je kružna referenca (zatvoreni krug menadžera) u bazi zaposlenika."), SecuritySystem.CurrentUser, "WinOrgChartListEditor - Upozorenje");
                }

                if (control != null)
                {
                    control.LayoutType = LayoutType;
                    control.SetData(realRootNodes);
                }
            }
            catch (Exception ex)
            {
                // Errors are logged and shown inside the control rather than rethrown, so the view
                // still opens.
                errorLogger?.LogException(objectSpaceProvider, ex, SecuritySystem.CurrentUser, "WinOrgChartListEditor - LoadData");
                control?.SetError("Sistemska greška pri učitavanju strukture (vidi bazu za detalje): " + ex.Message);
            }
        }

        private void NotifyHRAboutSelfManagers(List<Employee> invalidEmployees)
        {
            // Without a provider no separate object space can be made, so the check returns
            // silently.
            if (invalidEmployees == null || !invalidEmployees.Any() || objectSpaceProvider == null) return;

            try
            {
                // A separate object space lets CommitChanges save only the e-mail and not touch
                // the editor's own objectSpace.
                using (var os = objectSpaceProvider.CreateObjectSpace())
                {
                    var today = DateTime.Today;
                    // The daily limit works by matching this exact subject and a DateSent from
                    // today on. If either string changes, the two must stay equal.
                    var alreadySentToday = os.GetObjectsQuery<cydevex.Module.BusinessObjects.Communication.EmailQueueItem>()
                        .Any(e => e.Subject == "Sistemsko upozorenje: Neispravna struktura organigrama" && e.DateSent >= today);

                    if (alreadySentToday) return;

                    var settings = cydevex.Module.BusinessObjects.HR.HR_Settings.GetInstance(os);

                    if (settings != null && settings.AbsenceNotifyEmployees.Any())
                    {
                        var emailList = settings.AbsenceNotifyEmployees
                            .Where(e => !string.IsNullOrWhiteSpace(e.Email))
                            .Select(e => e.Email.Trim())
                            .ToList();

                        // When there are no recipients nothing is queued, so the check runs again
                        // on the next load.
                        if (emailList.Any())
                        {
                            var emailItem = os.CreateObject<cydevex.Module.BusinessObjects.Communication.EmailQueueItem>();
                            emailItem.ToRecipients = string.Join(",", emailList);
                            emailItem.Subject = "Sistemsko upozorenje: Neispravna struktura organigrama";
                            emailItem.IsHtml = true;
                            emailItem.Status = cydevex.Module.Code.Communication.Enums.Pending;
                            // DateSent is set at queue time, which is the value the daily check
                            // above reads.
                            emailItem.DateSent = DateTime.Now;

                            string employeesHtml = string.Join("", invalidEmployees.Select(e =>
                                $"<li><b>{e.FullName}</b> (Odjel: {e.Department?.Name ?? "Nije dodijeljeno"})</li>"));

                            emailItem.Body = $@"
                        <div style='font-family: Arial, sans-serif; color: #333;'>
                            <h2 style='color: #d9534f;'>Upozorenje o greškama u bazi</h2>
                            <p>Poštovani,</p>
                            <p>Sustav je detektirao da su sljedeći zaposlenici postavljeni <b>kao sami svoji menadžeri</b>. 
                               Zbog toga ih nije moguće ispravno prikazati u organizacijskoj strukturi.</p>
                            <p>Molimo vas da na njihovim karticama uklonite šefa ili postavite ispravnu nadređenu osobu:</p>
                            <ul>
                                {employeesHtml}
                            </ul>
                            <br/>
                            <p><small>Ova poruka je automatski generirana iz CYDEVEX sustava.</small></p>
                        </div>";

                            os.CommitChanges();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Failures only get logged, so LoadData goes on building the chart.
                errorLogger?.LogException(objectSpaceProvider, ex, SecuritySystem.CurrentUser, "WinOrgChartListEditor - Slanje maila HR-u");
            }
        }

        private static void CollectReachable(IEnumerable<EmployeeNode> nodes, HashSet<EmployeeNode> reachable)
        {
            foreach (var n in nodes)
            {
                // Add returns false for a node already seen, which stops revisits and endless
                // recursion on cyclic Children.
                if (!reachable.Add(n)) continue;
                CollectReachable(n.Children, reachable);
                // Executives inside the combo node are reached only through ComboMembers, so they
                // must be walked too.
                if (n.ComboMembers != null) CollectReachable(n.ComboMembers, reachable);
            }
        }

        /// <summary>
        /// The collection source's data is ignored; LoadData runs its own query.
        /// </summary>
        protected override void AssignDataSourceToControl(object dataSource) { }
        public override SelectionType SelectionType => SelectionType.None;
        public override IList GetSelectedObjects() { return Array.Empty<object>(); }
        /// <summary>
        /// Re-runs the whole query and rebuild, which may queue another HR check. It needs the
        /// control to have been created.
        /// </summary>
        public override void Refresh() { LoadData(); control!.Invalidate(); }
    }
}
