// Stand-in for the vendor framework (DevExpress XAF Security): the current user, user interfaces, authentication hooks and the password controllers.
using System.ComponentModel;
using System.Security.Principal;
using DevExpress.Data.Filtering.Helpers;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Security;
using DevExpress.Persistent.Base;

namespace DevExpress.ExpressApp {
    /// <summary>The security of the running application (set by the application once a user logs on).</summary>
    public static class SecuritySystem {
        static SecuritySystem() => CriteriaEvaluator.CurrentUserId = () => CurrentUserId;

        public static ISecurityStrategyBase Instance { get; private set; }

        public static void SetInstance(ISecurityStrategyBase security) {
            Instance = security;
            CriteriaEvaluator.CurrentUserId = () => CurrentUserId;
        }

        /// <summary>Reads the current user and its roles again (after an administrator changed them).</summary>
        public static void ReloadPermissions() => (Instance as MiddleTierClientSecurity)?.ReloadUser();

        public static object CurrentUser => Instance?.User;
        public static object CurrentUserId => Instance?.UserId;
        public static string CurrentUserName => Instance?.UserName;
    }
}

namespace DevExpress.ExpressApp.Security {
    public interface ISecurityStrategyBase {
        object User { get; }
        object UserId { get; }
        string UserName { get; }
        bool IsAuthenticated { get; }
        Type UserType { get; }
        void Logoff();
    }

    public interface ISecurityUser {
        string UserName { get; }
        bool IsActive { get; }
    }

    public interface ISecurityRole {
        string Name { get; }
    }

    public interface ISecurityUserWithRoles : ISecurityUser {
        IEnumerable<ISecurityRole> UserRoles { get; }
        bool IsUserInRole(string roleName);
    }

    public interface IAuthenticationStandardUser : ISecurityUser {
        bool ChangePasswordOnFirstLogon { get; set; }
        bool ComparePassword(string password);
        void SetPassword(string password);
    }

    public interface ISecurityUserLoginInfo {
        string LoginProviderName { get; }
        string ProviderUserKey { get; }
        object User { get; }
    }

    /// <summary>A user that signs in through external providers: its login links.</summary>
    public interface IOAuthSecurityUser : ISecurityUser {
        IEnumerable<ISecurityUserLoginInfo> UserLogins { get; }
    }

    public interface ISecurityUserWithLoginInfo : IOAuthSecurityUser {
        ISecurityUserLoginInfo CreateUserLoginInfo(string loginProviderName, string providerUserKey);
    }

    public interface ISecurityUserLockout : ISecurityUser {
        int AccessFailedCount { get; set; }
        DateTime LockoutEnd { get; set; }
    }

    /// <summary>The user a provider found, or why none was.</summary>
    public class UserResult<TUser> {
        public UserResult(TUser user) { User = user; Succeeded = user != null; }
        public UserResult(Exception error) { Error = error; }
        public TUser User { get; }
        public Exception Error { get; }
        public bool Succeeded { get; }
    }

    /// <summary>Finds the user for the current principal (external sign-in); returns the user or a UserResult, or null.</summary>
    public interface IAuthenticationProviderV2 {
        object Authenticate(IObjectSpace objectSpace);
    }

    /// <summary>Gives the principal of the current sign-in (set by the host that signed the user in).</summary>
    public class UserManager {
        public const string PasswordLoginProviderName = "Password";
        readonly Func<IPrincipal> principalSource;
        public UserManager(Func<IPrincipal> principalSource) { this.principalSource = principalSource; }
        public IPrincipal GetCurrentPrincipal() => principalSource?.Invoke() ?? Thread.CurrentPrincipal;

        public TUser FindUserByName<TUser>(IObjectSpace objectSpace, string userName) where TUser : class, ISecurityUser =>
            objectSpace.GetObjects<TUser>().FirstOrDefault(u => string.Equals(u.UserName, userName, StringComparison.Ordinal));

        /// <summary>Makes a user with the name and password (and its Password login link); the caller commits the object space.</summary>
        public UserResult<TUser> CreateUser<TUser>(IObjectSpace objectSpace, string userName, string password, Action<TUser> customizeUser = null)
            where TUser : class, ISecurityUser {
            if (FindUserByName<TUser>(objectSpace, userName) != null)
                return new UserResult<TUser>(new InvalidOperationException($"A user named '{userName}' exists already."));
            var user = objectSpace.CreateObject<TUser>();
            var nameMember = objectSpace.TypesInfo.FindTypeInfo(typeof(TUser)).FindMember(nameof(ISecurityUser.UserName));
            nameMember.SetValue(user, userName);
            if (user is IAuthenticationStandardUser standard) standard.SetPassword(password);
            customizeUser?.Invoke(user);
            if (user is ISecurityUserWithLoginInfo withLogins)
                withLogins.CreateUserLoginInfo(PasswordLoginProviderName, Convert.ToString(objectSpace.GetKeyValue(user)));
            return new UserResult<TUser>(user);
        }
    }

    public class SecurityModule : ModuleBase {
        public SecurityModule() {
            AdditionalControllerTypes.Add(typeof(ChangePasswordController));
            AdditionalControllerTypes.Add(typeof(ResetPasswordController));
        }
    }

    [DomainComponent]
    public class ChangePasswordParameters {
        [Data.Key] [Browsable(false)] public Guid Id { get; } = Guid.NewGuid();
        [XafDisplayName("Old Password")] [Model.ModelDefault("PasswordMode", "True")] public string OldPassword { get; set; }
        [XafDisplayName("New Password")] [Model.ModelDefault("PasswordMode", "True")] public string NewPassword { get; set; }
        [XafDisplayName("Confirm Password")] [Model.ModelDefault("PasswordMode", "True")] public string ConfirmPassword { get; set; }
    }

    [DomainComponent]
    public class ResetPasswordParameters {
        [Data.Key] [Browsable(false)] public Guid Id { get; } = Guid.NewGuid();
        [XafDisplayName("Password")] public string Password { get; set; }
    }

    public class CustomChangePasswordEventArgs : HandledEventArgs {
        public CustomChangePasswordEventArgs(ChangePasswordParameters parameters) { ChangePasswordParameters = parameters; }
        public ChangePasswordParameters ChangePasswordParameters { get; }
    }

    public class CustomResetPasswordEventArgs : HandledEventArgs {
        public CustomResetPasswordEventArgs(ResetPasswordParameters parameters, IList<object> objects) { ResetPasswordParameters = parameters; Objects = objects; }
        public ResetPasswordParameters ResetPasswordParameters { get; }
        public IList<object> Objects { get; }
    }

    /// <summary>The current user changes their password in a popup (from a user's detail view); CustomChangePassword may take over, else the old one is checked and the new one set.</summary>
    public class ChangePasswordController : ViewController<DetailView> {
        public ChangePasswordController() {
            TargetObjectType = typeof(ISecurityUser);
            ChangePasswordByUserAction = new PopupWindowShowAction(this, "ChangePasswordByUser", PredefinedCategory.Edit) { Caption = "Change My Password" };
            ChangePasswordByUserAction.CustomizePopupWindowParams += (s, e) => {
                var space = Application.CreateObjectSpace(typeof(ChangePasswordParameters));
                e.View = Application.CreateDetailView(space, space.CreateObject<ChangePasswordParameters>());
            };
            ChangePasswordByUserAction.Execute += (s, e) => ChangePassword((ChangePasswordParameters)e.PopupWindowViewCurrentObject);
        }

        public PopupWindowShowAction ChangePasswordByUserAction { get; }
        public event EventHandler<CustomChangePasswordEventArgs> CustomChangePassword;

        protected virtual void ChangePassword(ChangePasswordParameters parameters) {
            var args = new CustomChangePasswordEventArgs(parameters);
            CustomChangePassword?.Invoke(this, args);
            if (args.Handled) return;
            if (Application.Security?.User is not IAuthenticationStandardUser user) throw new UserFriendlyException("The current user has no password.");
            if (!user.ComparePassword(parameters.OldPassword ?? "")) throw new UserFriendlyException("The old password is wrong.");
            if (parameters.NewPassword != parameters.ConfirmPassword) throw new UserFriendlyException("The new password and its confirmation differ.");
            var space = View?.ObjectSpace;
            var own = space?.GetObject(user) as IAuthenticationStandardUser ?? user;
            own.SetPassword(parameters.NewPassword ?? "");
            own.ChangePasswordOnFirstLogon = false;
            space?.CommitChanges();
        }
    }

    /// <summary>An administrator sets a new password for the selected user; CustomResetPassword may take over, else it is set and must be changed at next logon.</summary>
    public class ResetPasswordController : ObjectViewController<ObjectView, IAuthenticationStandardUser> {
        public ResetPasswordController() {
            ResetPasswordAction = new PopupWindowShowAction(this, "ResetPassword", PredefinedCategory.Edit) {
                Caption = "Reset Password",
                SelectionDependencyType = SelectionDependencyType.RequireMultipleObjects
            };
            ResetPasswordAction.CustomizePopupWindowParams += (s, e) => {
                var space = Application.CreateObjectSpace(typeof(ResetPasswordParameters));
                e.View = Application.CreateDetailView(space, space.CreateObject<ResetPasswordParameters>());
            };
            ResetPasswordAction.Execute += (s, e) => ResetPassword((ResetPasswordParameters)e.PopupWindowViewCurrentObject, e.SelectedObjects.Cast<object>().ToList());
        }

        public PopupWindowShowAction ResetPasswordAction { get; }
        public event EventHandler<CustomResetPasswordEventArgs> CustomResetPassword;

        protected virtual void ResetPassword(ResetPasswordParameters parameters, IList<object> users) {
            var args = new CustomResetPasswordEventArgs(parameters, users);
            CustomResetPassword?.Invoke(this, args);
            if (args.Handled) return;
            foreach (var user in users.OfType<IAuthenticationStandardUser>()) {
                user.SetPassword(parameters.Password ?? "");
                user.ChangePasswordOnFirstLogon = true;
            }
            View.ObjectSpace.CommitChanges();
        }
    }
}

namespace DevExpress.ExpressApp.Security.ClientServer {
    /// <summary>The object layer of a session whose data comes through the secured middle tier (not a direct data layer).</summary>
    public class SecuredSessionObjectLayer : global::DevExpress.Xpo.IObjectLayer { }
}

namespace DevExpress.ExpressApp.Security.Strategy {
    // Imported by the module, nothing in it is called; the type only makes the namespace exist in this assembly.
    static class NamespaceMarker { }
}
