using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.HR.Shifts;
using cydevex.Module.BusinessObjects.HR.Shifts.Wizard;
using cydevex.Win.Editors.Shifts;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.SystemModule;

namespace cydevex.Win.Controllers.HR;

/// <summary>
/// Stands in for the navigation items of the application model (not in the repository) that the
/// module's code opens by id: the employee list (Employee_ListView, which the list filters
/// target), the org chart (Employee_ListView_Organigram), the shift roster, the shift generator
/// (ShiftGeneratorWizard_NavItem) and My profile (MyProfile_DetailView); the last two are shown
/// by CustomShowNavigationItemController. They go into the "Ljudski resursi" group.
/// </summary>
public class HRNavigationItemsController : WindowController
{
    public const string GroupId = "Ljudski resursi";

    private ShowNavigationItemController? navigationController;

    public HRNavigationItemsController()
    {
        TargetWindowType = WindowType.Main;
    }

    protected override void OnFrameAssigned()
    {
        navigationController = Frame.GetController<ShowNavigationItemController>();
        if (navigationController != null) navigationController.NavigationItemCreated += NavigationItemCreated;
        base.OnFrameAssigned();
    }

    /// <summary>The navigation may have been built before this controller came to the window.</summary>
    protected override void OnActivated()
    {
        base.OnActivated();
        var group = navigationController?.ShowNavigationItemAction.Items.FirstOrDefault(i => i.Id == GroupId);
        if (group != null) AddItems(group);
    }

    private void NavigationItemCreated(object? sender, NavigationItemCreatedEventArgs e)
    {
        if (e.NavigationItem.Id == GroupId) AddItems(e.NavigationItem);
    }

    private static void AddItems(ChoiceActionItem group)
    {
        if (group.Items.Any(i => i.Id == "Employee_ListView")) return;
        group.Items.Add(new ChoiceActionItem("Employee_ListView", "Zaposlenici", typeof(Employee)));
        group.Items.Add(new ChoiceActionItem("Employee_ListView_Organigram", "Organigram", typeof(Employee)));
        group.Items.Add(new ChoiceActionItem(WinShiftRosterListEditor.RosterListViewId, "Raspored smjena", typeof(ShiftAssignment)));
        group.Items.Add(new ChoiceActionItem("ShiftGeneratorWizard_NavItem", "Generator smjena", typeof(ShiftGeneratorWizard)));
        group.Items.Add(new ChoiceActionItem("MyProfile_DetailView", "Moj profil", typeof(Employee)));
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && navigationController != null) navigationController.NavigationItemCreated -= NavigationItemCreated;
        base.Dispose(disposing);
    }
}
