/*
 * Hides the full-text search and refresh actions on two list views by adding a false
 * "SkrivenoZaGantt" key to each action's Active list, and removes that key when the view is left.
 * Controllers in a frame outlive a single view, so the removal in OnDeactivated is what brings the
 * actions back for the next view. Each step is skipped when the framework controller or its action
 * is absent.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.SystemModule;

namespace cydevex.Module.Controllers.HR {
    public class HideSearchForGanttController : ViewController<ListView> {
        public HideSearchForGanttController() {
            TargetViewId = "AbsenceRequestCompany_ListView;Employee_ListView_Organigram";
        }
        protected override void OnActivated() {
            base.OnActivated();

            FilterController filterController = Frame.GetController<FilterController>();
            if (filterController != null && filterController.FullTextFilterAction != null) {
                // Any single false Active key hides an action, so this hides it no matter what
                // other keys say.
                filterController.FullTextFilterAction.Active.SetItemValue("SkrivenoZaGantt", false);
            }

            DevExpress.ExpressApp.SystemModule.RefreshController refreshController = Frame.GetController<DevExpress.ExpressApp.SystemModule.RefreshController>();
            if (refreshController != null && refreshController.RefreshAction != null) {
                refreshController.RefreshAction.Active.SetItemValue("SkrivenoZaGantt", false);
            }
        }

        /// <summary>
        /// The keys are removed before base.OnDeactivated, while the frame still holds the same
        /// controllers.
        /// </summary>
        protected override void OnDeactivated() {
            FilterController filterController = Frame.GetController<FilterController>();
            if (filterController != null && filterController.FullTextFilterAction != null) {
                filterController.FullTextFilterAction.Active.RemoveItem("SkrivenoZaGantt");
            }

            DevExpress.ExpressApp.SystemModule.RefreshController refreshController = Frame.GetController<DevExpress.ExpressApp.SystemModule.RefreshController>();
            if (refreshController != null && refreshController.RefreshAction != null) {
                refreshController.RefreshAction.Active.RemoveItem("SkrivenoZaGantt");
            }

            base.OnDeactivated();
        }
    }
}
