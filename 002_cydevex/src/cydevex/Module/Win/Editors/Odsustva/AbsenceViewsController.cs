using System;
using System.Collections.Generic;
using System.Linq;
using cydevex.Module.BusinessObjects.HR;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.SystemModule;

namespace cydevex.Module.Win.Editors.Odsustva
{
    /// <summary>
    /// The absence views the module's controllers name (the application model that declared them is not in
    /// the repository): navigation items for the approval list, all requests, the company Gantt, balances
    /// and document templates in the group of the request list (cydevexWinModule gives
    /// AbsenceRequestCompany_ListView the Gantt list editor).
    /// </summary>
    public class AbsenceViewsNavigationController : WindowController
    {
        public const string GanttListViewId = "AbsenceRequestCompany_ListView";

        private static readonly (string Id, string Caption, Type Type)[] Items =
        {
            ("AbsenceRequestToApproveListView", "Zahtjevi za odobrenje", typeof(AbsenceRequest)),
            ("AbsenceRequestAll_ListView", "Svi zahtjevi za odsustvo", typeof(AbsenceRequest)),
            (GanttListViewId, "Pregled odsustava (Gantt)", typeof(AbsenceRequest)),
            ("AbsenceBalance_ListView", "Saldo godišnjeg odmora", typeof(AbsenceBalance)),
            ("AbsenceTemplate_ListView", "Predlošci dokumenata odsustva", typeof(AbsenceTemplate)),
        };

        private ShowNavigationItemController navigationController;

        public AbsenceViewsNavigationController()
        {
            TargetWindowType = WindowType.Main;
        }

        protected override void OnFrameAssigned()
        {
            // Before the base call, which may activate this controller already.
            if (navigationController != null)
                navigationController.NavigationItemCreated -= NavigationItemCreated;
            navigationController = Frame.GetController<ShowNavigationItemController>();
            if (navigationController != null)
                navigationController.NavigationItemCreated += NavigationItemCreated;
            base.OnFrameAssigned();
        }

        /// <summary>The navigation may be made before this controller has its frame: then the items are added here.</summary>
        protected override void OnActivated()
        {
            base.OnActivated();
            var requestListItem = navigationController?.ShowNavigationItemAction.Items.SelectMany(g => g.Items).FirstOrDefault(IsRequestList);
            if (requestListItem != null)
                AddItems(requestListItem);
        }

        private void NavigationItemCreated(object sender, NavigationItemCreatedEventArgs e)
        {
            if (IsRequestList(e.NavigationItem))
                AddItems(e.NavigationItem);
        }

        private static bool IsRequestList(ChoiceActionItem item) => item.Id == XafApplication.GetListViewId(typeof(AbsenceRequest));

        /// <summary>The items go into the group of the request list.</summary>
        private void AddItems(ChoiceActionItem requestListItem)
        {
            var group = navigationController.ShowNavigationItemAction.Items.FirstOrDefault(g => g.Items.Contains(requestListItem));
            if (group == null)
                return;
            foreach (var (id, caption, type) in Items)
            {
                if (!group.Items.Any(i => i.Id == id))
                    group.Items.Add(new ChoiceActionItem(id, caption, type));
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && navigationController != null)
                navigationController.NavigationItemCreated -= NavigationItemCreated;
            base.Dispose(disposing);
        }
    }

    /// <summary>
    /// Opening a request from the approval list shows the manager's detail view, from the list of all
    /// requests HR's detail view (the views the approve and deny actions target).
    /// </summary>
    public class AbsenceRequestDetailViewIdController : ObjectViewController<ListView, AbsenceRequest>
    {
        private static readonly Dictionary<string, string> DetailViewIds = new Dictionary<string, string>
        {
            ["AbsenceRequestToApproveListView"] = "AbsenceRequestManager_DetailView",
            ["AbsenceRequestManager_ListView"] = "AbsenceRequestManager_DetailView",
            ["AbsenceRequestAll_ListView"] = "AbsenceRequestHr_DetailView",
        };

        private ListViewProcessCurrentObjectController processController;

        protected override void OnActivated()
        {
            base.OnActivated();
            processController = Frame.GetController<ListViewProcessCurrentObjectController>();
            if (processController != null && DetailViewIds.ContainsKey(View.Id))
                processController.CustomProcessSelectedItem += ProcessSelectedItem;
        }

        private void ProcessSelectedItem(object sender, CustomProcessListViewSelectedItemEventArgs e)
        {
            if (e.Handled || e.InnerArgs.CurrentObject is not AbsenceRequest request || !DetailViewIds.TryGetValue(View.Id, out var detailViewId))
                return;
            var space = Application.CreateObjectSpace(typeof(AbsenceRequest));
            e.InnerArgs.ShowViewParameters.CreatedView = Application.CreateDetailView(space, detailViewId, true, space.GetObject(request));
            e.Handled = true;
        }

        protected override void OnDeactivated()
        {
            if (processController != null)
                processController.CustomProcessSelectedItem -= ProcessSelectedItem;
            processController = null;
            base.OnDeactivated();
        }
    }
}
