/*
 * Hides the Save, Save and Close and Save and New actions in every detail view of an absence
 * request. It does this by adding a named reason to each action's Active list when the view
 * activates, and removing that same reason when the view deactivates.
 */
namespace cydevex.Module.Controllers.HR;

using cydevex.Module.BusinessObjects.HR;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.SystemModule;

public class AbsenceRequestHideSaveGroupController : DevExpress.ExpressApp.ObjectViewController<DevExpress.ExpressApp.DetailView, cydevex.Module.BusinessObjects.HR.AbsenceRequest>
{
    private const string HideReason = "HideForAbsenceRequest";

    protected override void OnActivated()
    {
        base.OnActivated();

        var modificationsController = this.Frame.GetController<DevExpress.ExpressApp.SystemModule.ModificationsController>();
        if (modificationsController != null)
        {
            modificationsController.SaveAction.Active[HideReason] = false;
            modificationsController.SaveAndCloseAction.Active[HideReason] = false;
            modificationsController.SaveAndNewAction.Active[HideReason] = false;
        }
    }

    protected override void OnDeactivated()
    {
        var modificationsController = this.Frame.GetController<DevExpress.ExpressApp.SystemModule.ModificationsController>();
        if (modificationsController != null)
        {
            // Only this controller's key is removed, so any other reasons that disable these
            // actions stay in force.
            modificationsController.SaveAction.Active.RemoveItem(HideReason);
            modificationsController.SaveAndCloseAction.Active.RemoveItem(HideReason);
            modificationsController.SaveAndNewAction.Active.RemoveItem(HideReason);
        }

        base.OnDeactivated();
    }
}
