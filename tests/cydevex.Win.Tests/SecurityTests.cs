/*
 * Tests the portal's security features through a Windows client logged on to the shared
 * middle-tier server. The constructor gives each test a fresh administrator application, and the
 * static LogOn helpers build further applications for other users or sign-ins. Show and RunPopup
 * drive detail views and popup actions the way a user would: they fill the popup's object, accept
 * it, and then read the result back from new object spaces. Two nested controller subclasses
 * replace the sign-in step and the browser redirect, so the Azure and M365 paths run without
 * leaving the process.
 */
using System.Reflection;
using System.Text;
using cydevex.Module.BusinessObjects;
using cydevex.Module.BusinessObjects.Communication;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.Controllers.HR;
using cydevex.Module.Controllers.Security;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.Win;
using DevExpress.Persistent.BaseImpl.PermissionPolicy;
using static cydevex.Win.Tests.EmployeeTests;

namespace cydevex.Win.Tests;

/// <summary>Security: password change and reset under the policy, protected system roles, the M365 authorize URL, SSO init and the Microsoft logon.</summary>
[Collection(nameof(ServerFixture))]
public class SecurityTests
{
    /// <summary>
    /// User name of the seeded administrator; with SeedPassword it is the logon every test starts
    /// from.
    /// </summary>
    const string Admin = "ime15.prezime15@firma.example";
    const string SeedPassword = "DEFAULT_PASSWORD_PLACEHOLDER";

    /// <summary>SSO init as the Windows controller does it, with the account a sign-in gave.</summary>
    sealed class SignedInSso : EmployeeSSOInitControllerBase
    {
        readonly string account, objectId;
        public SignedInSso(string account, string objectId) { this.account = account; this.objectId = objectId; }
        /// <summary>
        /// Returns the given account and object id as if a Microsoft sign-in had produced them,
        /// with no photo, so the base class's linking logic runs unchanged.
        /// </summary>
        protected override Task<(string Email, string Id, byte[] Photo)> AuthenticateWithAzureAsync() => Task.FromResult((account, objectId, (byte[])null!));
    }

    /// <summary>Keeps the address the authorize action would open.</summary>
    sealed class Redirecting : M365SettingsController
    {
        public string? Url { get; private set; }
        /// <summary>
        /// Records the address instead of opening it, so the test can take the query apart.
        /// </summary>
        protected override void PerformRedirect(string url) => Url = url;
    }

    readonly WinApplication application;

    /// <summary>
    /// The fixture is taken only to place the class in the server's collection, so the server is
    /// running before any logon.
    /// </summary>
    public SecurityTests(ServerFixture server) => application = LogOn(Admin, SeedPassword);

    static WinApplication LogOn(string userName, string password) => LogOn(new AuthenticationStandardLogonParameters { UserName = userName, Password = password });

    /// <summary>
    /// Setup must come before Logon. The view strategy is replaced only after logon, so views and
    /// messages raised from then on go to a RecordingShell.
    /// </summary>
    static WinApplication LogOn(object logonParameters)
    {
        var app = ApplicationBuilder.BuildApplication();
        app.Setup();
        app.Logon(logonParameters);
        app.ShowViewStrategy = new RecordingShell(app);
        return app;
    }

    static Window Show(XafApplication app, View view, IEnumerable<Controller>? controllers = null)
    {
        // The window is not a main window; a null controller list is passed on as null.
        var window = app.CreateWindow(TemplateContext.View, controllers?.ToList(), false);
        window.SetView(view);
        return window;
    }

    /// <summary>Accepts the action's popup with the values filled in.</summary>
    static void RunPopup<T>(XafApplication app, PopupWindowShowAction action, Action<T> fill)
    {
        // Creates the popup's view and dialog controller as the action itself would, without
        // showing anything.
        var popup = action.GetPopupWindowParams();
        var window = Show(app, popup.View);
        // The cast fails with InvalidCastException if T is not the type of the popup's object.
        fill((T)popup.View.CurrentObject);
        // Executing with the popup window and its dialog controller behaves like pressing the
        // popup's accept button.
        action.DoExecute(window, popup.DialogController);
    }

    /// <summary>A saved employee with a password of its own.</summary>
    Employee NewUser(string password)
    {
        var space = application.CreateObjectSpace<Employee>();
        var employee = NewEmployee(space, "Sigurnost" + Unique(), "Korisnik");
        employee.SetPassword(password);
        // Set so the tests can check that a change clears it and a reset leaves it on.
        employee.ChangePasswordOnFirstLogon = true;
        space.CommitChanges();
        return employee;
    }

    [Fact]
    public void Change_password_refuses_passwords_against_the_policy_and_sets_one_the_policy_accepts()
    {
        const string initial = "Pocetna-Lozinka-1", accepted = "Jadran-Velebit7";
        var employee = NewUser(initial);
        var app = LogOn(employee.UserName, initial);
        var space = app.CreateObjectSpace<Employee>();
        var window = Show(app, app.CreateDetailView(space, space.GetObject(SecuritySystem.CurrentUser)));
        var controller = Assert.IsType<CustomChangePasswordController>(window.GetController<ChangePasswordController>());
        // The old password is always the initial one. This stays valid after a refused attempt,
        // because the refusal leaves the stored password as it was.
        void Change(string to) => RunPopup<ChangePasswordParameters>(app, controller.ChangePasswordByUserAction, p => { p.OldPassword = initial; p.NewPassword = p.ConfirmPassword = to; });

        // The short candidate breaks the policy, so the controller throws a UserFriendlyException
        // instead of saving.
        Assert.Throws<UserFriendlyException>(() => Change("Kratka-1"));
        Change(accepted);

        // A failed logon would throw, so this line is the check that the new password was stored.
        LogOn(employee.UserName, accepted);
        // Read through the administrator's application in a new object space, so the values come
        // from the server and not from the employee's own objects.
        var stored = application.CreateObjectSpace<Employee>().GetObjectByKey<Employee>(employee.Oid);
        Assert.False(stored.ChangePasswordOnFirstLogon);
        Assert.NotNull(stored.LastPasswordChangeDate);
    }

    [Fact]
    public void Reset_password_offers_a_generated_policy_password_queues_the_reset_mail_and_the_password_logs_on()
    {
        var employee = NewUser("Pocetna-Lozinka-1");
        var settingsSpace = application.CreateObjectSpace<CYDEVEX_Settings>();
        // The original address is kept so the finally block can put it back; the settings object
        // lives in the database shared by every test class.
        string serverUri = CYDEVEX_Settings.GetInstance(settingsSpace).ServerUri;
        CYDEVEX_Settings.GetInstance(settingsSpace).ServerUri = "http://127.0.0.1/portal";
        settingsSpace.CommitChanges();
        try
        {
            var space = application.CreateObjectSpace<Employee>();
            var window = Show(application, application.CreateDetailView(space, space.GetObject(employee)));
            var controller = Assert.IsType<CustomResetPasswordController>(window.GetController<ResetPasswordController>());
            string generated = "";

            // The fill step only captures the password the popup proposes. The action then applies
            // it unchanged.
            RunPopup<ResetPasswordParameters>(application, controller.ResetPasswordAction, p => generated = p.Password);

            // Policy checks: at least 14 characters, a digit and one of the listed symbols. The
            // password itself is the failure message.
            Assert.True(generated.Length >= 14 && generated.Any(char.IsDigit) && generated.Any(c => "+-#!?".Contains(c)), generated);
            // Exactly one queued mail may be addressed to this new employee.
            var mail = Assert.Single(application.CreateObjectSpace<EmailQueueItem>().GetObjects<EmailQueueItem>(), m => m.ToRecipients == employee.Email);
            Assert.StartsWith("Resetirana lozinka", mail.Subject);
            // The body is compared with the HTML-encoded form of the password.
            Assert.Contains(System.Net.WebUtility.HtmlEncode(generated), mail.Body);
            LogOn(employee.UserName, generated);
            var stored = application.CreateObjectSpace<Employee>().GetObjectByKey<Employee>(employee.Oid);
            Assert.True(stored.ChangePasswordOnFirstLogon);
            Assert.NotNull(stored.LastPasswordChangeDate);
        }
        finally
        {
            var restore = application.CreateObjectSpace<CYDEVEX_Settings>();
            CYDEVEX_Settings.GetInstance(restore).ServerUri = serverUri;
            restore.CommitChanges();
        }
    }

    [Fact]
    public void A_system_role_cannot_be_renamed_and_its_name_editor_is_locked()
    {
        var space = application.CreateObjectSpace<PermissionPolicyRole>();
        // Looked up by name, because the protection applies to this built-in role.
        var role = space.FirstOrDefault<PermissionPolicyRole>(r => r.Name == "Administrators");
        var view = application.CreateDetailView(space, role);
        Show(application, view);

        role.Name = "Uprava";
        // The refusal comes at commit, not when the property is set.
        var refused = Assert.Throws<UserFriendlyException>(() => space.CommitChanges());

        Assert.Contains("'Administrators'", refused.Message);
        // Besides the commit check, the Name editor of the open view must be read-only.
        Assert.False(((PropertyEditor)view.FindItem("Name")).AllowEdit.ResultValue);
        // A fresh object space shows the name unchanged in the database.
        Assert.Equal("Administrators", application.CreateObjectSpace<PermissionPolicyRole>().GetObjectByKey<PermissionPolicyRole>(role.Oid).Name);
    }

    [Fact]
    public void Authorize_M365_builds_the_authorize_address_of_the_delegated_account()
    {
        var space = application.CreateObjectSpace<CYDEVEX_Settings>();
        var settings = CYDEVEX_Settings.GetInstance(space);
        // These values are not committed; the controller reads them from the object in the view.
        settings.DelegatedTenantId = "contoso-tenant";
        settings.DelegatedClientId = "client-123";
        var redirecting = new Redirecting();
        // Every M365SettingsController, subclasses included, is dropped and the recording one
        // added, so the action's redirect lands in Redirecting.Url.
        var controllers = application.CreateControllers().Where(c => c is not M365SettingsController).Append(redirecting);
        var window = Show(application, application.CreateDetailView(space, settings), controllers);

        // The address is encoded by System.Web, which under Mono takes the configuration back from the test
        // assembly's settings (to the test host's own); they are put back for the tests after this one.
        var configSystem = typeof(System.Configuration.ConfigurationManager).GetField("configSystem", BindingFlags.Static | BindingFlags.NonPublic);
        // If the private field does not exist, configSystem is null and nothing is saved or
        // restored.
        object? tests = configSystem?.GetValue(null);
        try { Assert.IsType<SimpleAction>(window.Actions.Single(a => a.Id == "AuthorizeM365")).DoExecute(); }
        finally { configSystem?.SetValue(null, tests); }

        // Url stays null if the action never redirected, and then the Uri constructor throws.
        var url = new Uri(redirecting.Url!);
        // GetLeftPart(UriPartial.Path) keeps scheme, host and path and drops the query.
        Assert.Equal("https://login.microsoftonline.com/contoso-tenant/oauth2/v2.0/authorize", url.GetLeftPart(UriPartial.Path));
        // Splits the query into name and value pairs and undoes form encoding, so a value such as
        // "a%2Fb+c" becomes "a/b c".
        var query = url.Query.TrimStart('?').Split('&').Select(p => p.Split('=')).ToDictionary(p => p[0], p => Uri.UnescapeDataString(p[1].Replace('+', ' ')));
        Assert.Equal("client-123", query["client_id"]);
        Assert.Equal("code", query["response_type"]);
        Assert.Equal(settings.GraphRedirectUri, query["redirect_uri"]);
        Assert.Equal("query", query["response_mode"]);
        Assert.Equal(settings.DelegatedScopes, query["scope"]);
    }

    [Fact]
    public void SSO_init_links_the_users_Azure_AD_account_and_the_Microsoft_logon_with_that_oid_only_logs_on_as_the_user()
    {
        var employee = NewUser("Pocetna-Lozinka-1");
        var app = LogOn(employee.UserName, "Pocetna-Lozinka-1");
        // A fresh random object id, so no earlier link can match it.
        string oid = Guid.NewGuid().ToString();
        var space = app.CreateObjectSpace<Employee>();
        // The sign-in step is replaced so InitSSOAction links the employee's e-mail to this object
        // id.
        var controllers = app.CreateControllers().Where(c => c is not EmployeeSSOInitControllerBase).Append(new SignedInSso(employee.Email, oid));
        var window = Show(app, app.CreateDetailView(space, space.GetObject(SecuritySystem.CurrentUser)), controllers);

        Assert.IsType<SimpleAction>(window.Actions.Single(a => a.Id == "InitSSOAction")).DoExecute();

        // The Microsoft sign-in's token: the account's claims in a JWT without signature, as the sign-in stand-in gives it.
        static AzureADLogonParameters SignedIn(string claimedOid) =>
            new() { AccessToken = "e30." + Convert.ToBase64String(Encoding.UTF8.GetBytes($"{{\"oid\":\"{claimedOid}\"}}")).TrimEnd('=') + "." };
        // The logon has to resolve the linked object id to the employee.
        var known = LogOn(SignedIn(oid));
        // An object id that no user is linked to is refused with an AuthenticationException.
        var unknown = Assert.Throws<AuthenticationException>(() => LogOn(SignedIn(Guid.NewGuid().ToString())));

        Assert.Equal(employee.Oid, known.Security.UserId);
        Assert.Contains("nije povezan s Azure računom", unknown.Message);
        // Only this employee's logins for the "AzureAd" provider; exactly one must exist, and its
        // key must be the linked object id.
        var logins = app.CreateObjectSpace<ApplicationUserLoginInfo>().GetObjects<ApplicationUserLoginInfo>().Where(l => l.User?.Oid == employee.Oid && l.LoginProviderName == "AzureAd");
        Assert.Equal(oid, Assert.Single(logins).ProviderUserKey);
    }
}
