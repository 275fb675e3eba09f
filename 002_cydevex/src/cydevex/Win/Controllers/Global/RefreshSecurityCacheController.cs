/*
 * Adds a Tools action to the main window. After the user confirms, it reloads the current user's
 * security permissions, refreshes an object space for the user type, and shows a three-second
 * success message at the bottom of the window.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl.PermissionPolicy;

namespace cydevex.Win.Controllers.Global;

public class RefreshSecurityCacheController : WindowController
{
    private readonly SimpleAction _refreshSecurityAction;

    public RefreshSecurityCacheController() : base()
    {
        // Limits the controller, and so the action, to the main window instead of every detail or
        // list window.
        TargetWindowType = WindowType.Main;

        // Create the custom Action button (Tools category)
        _refreshSecurityAction = new SimpleAction(this, "RefreshSecurityCache", PredefinedCategory.Tools)
        {
            Caption = "Osvježi dozvole",
            ToolTip = "Osvježava uloge i sigurnosne postavke bez ponovne prijave.",
            ImageName = "Demo_Security_MemberLevel",
            ConfirmationMessage = "Želite li osvježiti sigurnosne postavke i uloge?"
        };

        _refreshSecurityAction.Execute += RefreshSecurityAction_Execute;
    }

    /// <summary>
    /// Runs only after the user accepts the confirmation prompt. The success message is shown last,
    /// after both the permission reload and the refresh.
    /// </summary>
    private void RefreshSecurityAction_Execute(object sender, SimpleActionExecuteEventArgs e)
    {
        // 1. Reload security permissions without logout
        SecuritySystem.ReloadPermissions();

        // 2. Create and refresh an ObjectSpace for the user type
        using (IObjectSpace os = Application.CreateObjectSpace(typeof(PermissionPolicyUser)))
        {
            // The object space exists only to trigger this refresh, and the using block disposes
            // of it immediately afterwards.
            os.Refresh();
        }

        // 3. Show a success message to the user
        Application.ShowViewStrategy.ShowMessage("Sigurnosne postavke i uloge su uspješno osvježene!", InformationType.Success, 3000, InformationPosition.Bottom);
    }
}
