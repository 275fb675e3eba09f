using DevExpress.ExpressApp;
using DevExpress.ExpressApp.SystemModule;
using cydevex.Module.BusinessObjects.HR.CollectiveLeave;

namespace cydevex.Module.Controllers.HR;

// Ovaj kontroler koristimo isključivo da zabrani otvaranje prolaznog objekta 
// u zasebnom prozoru kada se klikne na nj s liste.
public class CollectiveLeaveEmployeeItemController : ViewController<ListView>
{
    /// <summary>
    /// Rows of the wizard's employee list cannot be opened on their own.
    /// </summary>
    public CollectiveLeaveEmployeeItemController()
    {
        TargetObjectType = typeof(CollectiveLeaveEmployeeItem);
    }

    protected override void OnActivated()
    {
        base.OnActivated();

        var processCurrentObjectController = Frame.GetController<ListViewProcessCurrentObjectController>();
        if (processCurrentObjectController != null)
        {
            // Subscribed here and removed in OnDeactivated, so the handler is never attached twice
            // to the same frame.
            processCurrentObjectController.CustomProcessSelectedItem += ProcessCurrentObjectController_CustomProcessSelectedItem;
        }
    }

    /// <summary>
    /// Marking the event handled stops the default action that would open a detail view for the
    /// row.
    /// </summary>
    private void ProcessCurrentObjectController_CustomProcessSelectedItem(object? sender, CustomProcessListViewSelectedItemEventArgs e)
    {
        // Onemogućujemo zadani klik kako se ne bi otvarali detalji stavke,
        // postavljanjem Handled = true dajemo mirnu zabranu na ovom nivou (bez rušenja aplikacije)
        e.Handled = true;
    }

    protected override void OnDeactivated()
    {
        var processCurrentObjectController = Frame.GetController<ListViewProcessCurrentObjectController>();
        if (processCurrentObjectController != null)
        {
            processCurrentObjectController.CustomProcessSelectedItem -= ProcessCurrentObjectController_CustomProcessSelectedItem;
        }

        base.OnDeactivated();
    }
}
