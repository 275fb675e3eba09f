/*
 * Adds a detail-view command that moves a draft purchase requisition out of Draft. When the user
 * runs it, the handler recalculates the requisition total and reads the department-head limit from
 * the purchasing settings. If the total is within that limit, the requisition is approved at once;
 * otherwise it goes to manual approval. The change is then committed and the view is refreshed.
 */
using cydevex.Module.BusinessObjects.ApprovalWorkflow;
using cydevex.Module.BusinessObjects.Purchasing;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.BusinessObjects.SystemEvents;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Code.Purchasing;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Persistent.Base;

namespace cydevex.Module.Controllers.Purchasing
{
    public class PurchaseRequisitionController : ObjectViewController<DetailView, PurchaseRequisition>
    {
        private SimpleAction submitAction;

        public PurchaseRequisitionController()
        {
            TargetObjectType = typeof(PurchaseRequisition);

            // The Draft criteria keep the command disabled for submitted or approved requisitions,
            // so a requisition cannot pass through this branch twice.
            submitAction = new SimpleAction(this, "SubmitRequisitionAction", PredefinedCategory.Edit)
            {
                Caption = "Predaj na odobrenje",
                ToolTip = "Zaključava nacrt, dodjeljuje broj i šalje u proces odobravanja.",
                ImageName = "Actions_Send",
                TargetObjectsCriteria = "Status = 'Draft'"
            };
            submitAction.Execute += SubmitAction_Execute;
        }

        /// <summary>
        /// UpdateTotal runs before the comparison so a stale total is never checked. Example: with
        /// a limit of 1000, a total of 1000 becomes Approved and a total of 1000.01 becomes
        /// Submitted.
        /// </summary>
        private void SubmitAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            // 1. Obračunaj vrijednost
            ViewCurrentObject.UpdateTotal();

            // 2. Preuzmi postavke modula
            var settings = Purchasing_Settings.GetInstance(ObjectSpace);

            // 3. Provjeri da li je ukupni iznos unutar dopuštenog limita voditelja
            if (ViewCurrentObject.Total <= settings.ApprovalDepartmentHead)
            {
                // Automatsko odobrenje (mali iznos):
                ViewCurrentObject.Status = RequisitionStatus.Approved;
            }
            else
            {
                // Šalje se na ručno odobrenje:
                ViewCurrentObject.Status = RequisitionStatus.Submitted;
            }

            // A single commit stores the recalculated total and the new status together.
            ObjectSpace.CommitChanges();
            View.Refresh();
        }
    }
}
