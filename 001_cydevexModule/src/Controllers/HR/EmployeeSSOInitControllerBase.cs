/*
 * Provides a reusable action that links the shown employee to an Azure AD login and can copy a
 * profile photo. Derived classes supply AuthenticateWithAzureAsync, which returns the account
 * email, the provider id and optional photo bytes. The handler replaces every existing AzureAd
 * login record with one new record, commits, refreshes the view and reports the result. Failures
 * are logged through an optional error-logging service and shown to the user, not rethrown.
 */
using cydevex.Module.BusinessObjects;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Services;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using Microsoft.Extensions.DependencyInjection;
using System;
using System.Linq;
using System.Threading.Tasks;

namespace cydevex.Module.Controllers.HR;

public abstract class EmployeeSSOInitControllerBase : ObjectViewController<DetailView, Employee> {
    protected readonly SimpleAction InitSSOAction;

    /// <summary>
    /// Returning an empty email or id counts as a cancelled or failed sign-in, and the handler then
    /// changes nothing.
    /// </summary>
    protected abstract Task<(string Email, string Id, byte[] Photo)> AuthenticateWithAzureAsync();

    protected EmployeeSSOInitControllerBase() {
        // The criteria enables the action only when the shown employee's Oid equals the current
        // user's id, so users can link only their own account.
        InitSSOAction = new SimpleAction(this, "InitSSOAction", "Edit") {
            Caption = "Aktiviraj / Osvježi SSO",
            ImageName = "Security_Key",
            ToolTip = "Povežite račun ili osvježite podatke s Azure AD-a.",
            TargetObjectsCriteria = $"Oid = CurrentUserId()"
        };
        InitSSOAction.Execute += InitSSOAction_Execute;
    }

    /// <summary>
    /// This is an async void event handler, so all errors are caught inside; an exception escaping
    /// it would not reach the action's caller.
    /// </summary>
    protected async void InitSSOAction_Execute(object sender, SimpleActionExecuteEventArgs e) {
        if (View.CurrentObject is not Employee employee) return;

        try {
            var azureData = await AuthenticateWithAzureAsync();
            var email = azureData.Email;
            var id = azureData.Id;
            var photoBytes = azureData.Photo;

            if (string.IsNullOrEmpty(email) || string.IsNullOrEmpty(id)) {
                return;
            }

            // The provider name is compared after lowercasing and trimming, so variants such as "
            // azuread" are also removed. After the commit, exactly one AzureAd login remains.
            var oldAzureLogins = employee.LoginInfo
                .Where(l => l.LoginProviderName.ToLower().Trim() == "AzureAd".ToLower().Trim())
                .ToList();

            foreach (var oldLogin in oldAzureLogins) {
                ObjectSpace.Delete(oldLogin);
            }

            var newLogin = ObjectSpace.CreateObject<ApplicationUserLoginInfo>();
            newLogin.LoginProviderName = "AzureAd";
            newLogin.ProviderUserKey = id;
            newLogin.User = employee;

            // Assign photo ONLY if Employee doesn't have one
            bool photoDownloaded = false;
            // An existing photo is never overwritten; a photo is assigned only when the employee
            // has none or has an empty byte array.
            if (photoBytes != null && photoBytes.Length > 0) {
                if (employee.Photo == null || employee.Photo.Length == 0) {
                    employee.Photo = photoBytes;
                    photoDownloaded = true;
                }
            }

            ObjectSpace.CommitChanges();
            // Refresh(true) reloads the view after the commit, so the new login and the photo are
            // shown.
            View.Refresh(true);

            var msg = photoDownloaded 
                ? $"SSO račun i profilna slika uspješno ažurirani!\n(Azure: {email})" 
                : $"SSO račun uspješno ažuriran!\n(Azure: {email})";
            Application.ShowViewStrategy.ShowMessage(msg, InformationType.Success, 3000);
        }
        catch (Exception ex) {
            var errorService = Application?.ServiceProvider?.GetService<IErrorLoggingService>();
            // The name falls back from the employee's full name to the security user name and then
            // to a fixed text, so the log context is never null.
            var userName = employee?.FullName ?? Application.Security.UserName ?? "Unknown User";

            var context = $"Error during SSO Init/Refresh action for employee: {userName}";

            errorService?.LogException(Application?.ObjectSpaceProvider, ex, userName, context);
            Application?.ShowViewStrategy?.ShowMessage($"Greška prilikom povezivanja s Azure AD: {ex.Message}", InformationType.Error);
        }
    }
}
