/*
 * Stores one login method per row for an ApplicationUser, pairing a provider name with the key
 * that provider uses for the user. The row is exposed to the security system through
 * ISecurityUserLoginInfo, lives in the PermissionPolicyUserLoginInfo table and is reached from
 * ApplicationUser.LoginInfo.
 */
namespace cydevex.Module.BusinessObjects {
    using DevExpress.Xpo;
    using DevExpress.ExpressApp;
    using DevExpress.Persistent.Base;
    using DevExpress.ExpressApp.Security;
    using DevExpress.ExpressApp.DC;
    using DevExpress.ExpressApp.ConditionalAppearance;
    using cydevex.Module.Code.Common;

    /// <summary>
    /// Deferred deletion is off, so deleting a record removes the row instead of marking it.
    /// </summary>
    [DeferredDeletion(false)]
    [XafDisplayName("Informacije o prijavi korisnika")]
    [Persistent(@"PermissionPolicyUserLoginInfo")]
    public class ApplicationUserLoginInfo : cydevexBaseObject, ISecurityUserLoginInfo {
        private string loginProviderName;
        private ApplicationUser user;
        private string providerUserKey;
        public ApplicationUserLoginInfo(DevExpress.Xpo.Session session) : base(session) { }

        /// <summary>
        /// The unique index spans LoginProviderName together with ProviderUserKey. The same key may
        /// repeat across providers but not within one provider.
        /// </summary>
        [Indexed("ProviderUserKey", Unique = true)]
        [Appearance("PasswordProvider", Enabled = false, Criteria = "!(IsNewObject(this)) and LoginProviderName == 'Password'", Context = "DetailView")]
        public string LoginProviderName
        {
            get { return loginProviderName; }
            set { SetPropertyValue(nameof(LoginProviderName), ref loginProviderName, value); }
        }

        /// <summary>
        /// For saved records whose provider is Password, the detail view disables both fields. Only
        /// new records or other providers stay editable there.
        /// </summary>
        [Appearance("PasswordProviderUserKey", Enabled = false, Criteria = "!(IsNewObject(this)) and LoginProviderName == 'Password'", Context = "DetailView")]
        public string ProviderUserKey
        {
            get { return providerUserKey; }
            set { SetPropertyValue(nameof(ProviderUserKey), ref providerUserKey, value); }
        }

        [Association("User-LoginInfo")]
        public ApplicationUser User
        {
            get { return user; }
            set { SetPropertyValue<ApplicationUser>(nameof(User), ref user, value); }
        }
        /// <summary>
        /// Untyped view of User that the interface requires.
        /// </summary>
        object ISecurityUserLoginInfo.User
        {
            get { return User; }
        }
    }
}
