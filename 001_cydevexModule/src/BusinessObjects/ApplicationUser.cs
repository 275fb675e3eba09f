/*
 * Persistent user account for the XAF security system. It extends the permission-policy user with
 * external login records, lockout counters, a display language, password ageing, sleep-check
 * settings and audit stamps. AfterConstruction seeds defaults once for a new object. OnSaving
 * stamps the last change on each save that is not part of a deletion, and OnDeleting stamps the
 * deletion. ApplicationUserLoginInfo rows hang off LoginInfo and are made through
 * CreateUserLoginInfo when the security system links a login to this user. The audit references
 * point back to ApplicationUser and are filled from UserHelper.GetCurrentUser on the same session.
 */
namespace cydevex.Module.BusinessObjects {
    using System;
    using global::System.Collections.Generic;
    using global::System.ComponentModel;
    using global::System.Linq;
    using DevExpress.Xpo;
    using DevExpress.ExpressApp;
    using DevExpress.ExpressApp.DC;
    using DevExpress.ExpressApp.Model;
    using DevExpress.ExpressApp.Security;
    using DevExpress.Persistent.Base;
    using DevExpress.Persistent.Validation;
    using DevExpress.Persistent.BaseImpl.PermissionPolicy;
    using cydevex.Module.Code.System;

    /// <summary>
    /// Mapped into the parent user table rather than a table of its own, so XPO keeps these extra
    /// columns next to the base user columns.
    /// </summary>
    [MapInheritance(MapInheritanceType.ParentTable)]
    [DefaultProperty(nameof(FullName))]
    [XafDisplayName("Korisnik")]
    public class ApplicationUser : PermissionPolicyUser, ISecurityUserWithLoginInfo, IOAuthSecurityUser, ISecurityUserLockout {
        private int accessFailedCount;
        private DateTime lockoutEnd;
        private DisplayLanguage _DisplayLanguage;
        public ApplicationUser(DevExpress.Xpo.Session session) : base(session) { }

        public override void AfterConstruction()
        {
            base.AfterConstruction();

            // A fresh token is drawn only when none is set. The property has a unique index, so
            // each user needs a distinct non-empty value before its first save.
            if (ApprovalToken == Guid.Empty)
            {
                ApprovalToken = Guid.NewGuid();
            }

            // Sleep-check defaults are an interval of 4 and a timeout at 16:30 of the creation
            // day, built by truncating to midnight and then adding 16 hours and 30 minutes. A user
            // created at 09:10 gets 16:30 the same day, while one created at 18:00 gets a timeout
            // that has already passed.
            SleepCheckInterval = 4;
            DateTime sleepCheckDate = DateTime.Now;
            sleepCheckDate = sleepCheckDate.Date;
            sleepCheckDate = sleepCheckDate.AddHours(16);
            SleepCheckTimeout = sleepCheckDate.AddMinutes(30);

            DisplayLanguage = DisplayLanguage.Hrvatski;

            // CreatedBy comes from UserHelper.GetCurrentUser for this session and is taken at
            // construction time, not at save.
            CreatedOn = DateTime.Now;
            CreatedBy = Code.Helpers.UserHelper.GetCurrentUser(Session);
        }

        protected override void OnSaving()
        {
            base.OnSaving();

            // Sigurna vrijednost Guida
            if (ApprovalToken == Guid.Empty)
            {
                // AfterConstruction runs only for new objects, so this catches any object that
                // reaches a save with an empty token, keeping empty values out of the unique
                // index.
                ApprovalToken = Guid.NewGuid();
            }

            // Change stamps are skipped when the save belongs to a deletion, leaving the fields
            // set in OnDeleting as the last record.
            if (!IsDeleted)
            {
                ChangedOn = DateTime.Now;
                ChangedBy = Code.Helpers.UserHelper.GetCurrentUser(Session);
            }
        }

        /// <summary>
        /// Deletion records the time and the current user, and OnSaving then leaves the Changed
        /// fields as they were.
        /// </summary>
        protected override void OnDeleting()
        {
            base.OnDeleting();
            DeletedOn = DateTime.Now;
            DeletedBy = Code.Helpers.UserHelper.GetCurrentUser(Session);
        }

        [XafDisplayName("Jezik prikaza")]
        public DisplayLanguage DisplayLanguage
        {
            get { return _DisplayLanguage; }
            set
            {
                SetPropertyValue(nameof(DisplayLanguage), ref _DisplayLanguage, value);
            }
        }

        /// <summary>
        /// Hidden lockout state, exposed to the security system through ISecurityUserLockout and
        /// not shown in views.
        /// </summary>
        [Browsable(false), XafDisplayName("Neuspjeli pokušaji prijave"), ToolTip("Broj neuspjelih pokušaja prijave.")]
        public int AccessFailedCount
        {
            get { return accessFailedCount; }
            set { SetPropertyValue(nameof(AccessFailedCount), ref accessFailedCount, value); }
        }
        [Browsable(false), XafDisplayName("Zaključavanje do"), ToolTip("Datum i vrijeme do kojeg je korisnik zaključan.")]
        public DateTime LockoutEnd
        {
            get { return lockoutEnd; }
            set { SetPropertyValue(nameof(LockoutEnd), ref lockoutEnd, value); }
        }

        /// <summary>
        /// Aggregated, so login records are owned by the user and deleted with it. It pairs with
        /// ApplicationUserLoginInfo.User through the shared association name.
        /// </summary>
        [Browsable(false), Aggregated, Association("User-LoginInfo"), XafDisplayName("Informacije o prijavi"), ToolTip("Informacije o prijavi korisnika.")]
        public XPCollection<ApplicationUserLoginInfo> LoginInfo
        {
            get { return GetCollection<ApplicationUserLoginInfo>(nameof(LoginInfo)); }
        }
        /// <summary>
        /// Gives OAuth authentication the same records typed as the interface, filtered with
        /// OfType.
        /// </summary>
        IEnumerable<ISecurityUserLoginInfo> IOAuthSecurityUser.UserLogins
        {
            get { return LoginInfo.OfType<ISecurityUserLoginInfo>(); }
        }

        /// <summary>
        /// Builds a login record in this user's session and links it both ways through the
        /// association. Nothing is committed here, so the record persists only when the session is
        /// saved.
        /// </summary>
        ISecurityUserLoginInfo ISecurityUserWithLoginInfo.CreateUserLoginInfo(string loginProviderName, string providerUserKey)
        {
            ApplicationUserLoginInfo result = new ApplicationUserLoginInfo(Session);
            result.LoginProviderName = loginProviderName;
            result.ProviderUserKey = providerUserKey;
            result.User = this;
            return result;
        }
        
        [XafDisplayName("Puno ime"), ToolTip("Puno ime zaposlenika.")]
        [Persistent(@"FullName")]
        [RuleRequiredField]
        public string FullName
        {
            get { return _FullName; }
            set { SetPropertyValue(nameof(FullName), ref _FullName, value); }
        }

        private string _FullName;

        [Browsable(false)]
        [Indexed(Unique = true)]
        public Guid ApprovalToken
        {
            get { return _approvalToken; }
            set { SetPropertyValue(nameof(ApprovalToken), ref _approvalToken, value); }
        }

        [Browsable(false)]
        public DateTime? LastPasswordChangeDate
        {
            get { return _LastPasswordChangeDate; }
            set { SetPropertyValue(nameof(LastPasswordChangeDate), ref _LastPasswordChangeDate, value); }
        }

        [Browsable(false)]
        public bool IsPasswordExpired
        {
            get
            {
                // A user with no recorded password change counts as expired.
                if (!LastPasswordChangeDate.HasValue) return true;
                // Expiry comes twelve calendar months after the last change. A change on 15 March
                // at 10:00 reads as expired from 15 March of the following year at 10:00 onward.
                return LastPasswordChangeDate.Value.AddMonths(12) <= DateTime.Now;
            }
        }

        private Guid _approvalToken;

        private DateTime? _LastPasswordChangeDate;

        private DateTime? _sleepCheckTimeOut;
        [Browsable(false)]
        public DateTime? SleepCheckTimeout
        {
            get { return _sleepCheckTimeOut; }
            set { SetPropertyValue(nameof(SleepCheckTimeout), ref _sleepCheckTimeOut, value); }
        }

        /// <summary>
        /// Both the initializer and AfterConstruction give 4. The initializer also applies to
        /// objects XPO builds while loading, where the stored value then replaces it.
        /// </summary>
        private int _sleepCheckInterval = 4;

        [Browsable(false)]
        public int SleepCheckInterval
        {
            get { return _sleepCheckInterval; }
            set { SetPropertyValue(nameof(SleepCheckInterval), ref _sleepCheckInterval, value); }
        }


        private DateTime? createdOn;

        [ModelDefault("AllowEdit", "False")]
        [VisibleInListView(false)]
        [Browsable(false)]
        public DateTime? CreatedOn
        {
            get { return createdOn; }
            set { SetPropertyValue(nameof(CreatedOn), ref createdOn, value); }
        }

        private ApplicationUser createdBy;
        [ModelDefault("AllowEdit", "False")]
        [Browsable(false)]
        [VisibleInListView(false)]
        public ApplicationUser CreatedBy
        {
            get { return createdBy; }
            set { SetPropertyValue(nameof(CreatedBy), ref createdBy, value); }
        }

        private DateTime? changedOn;
        [Browsable(false)]
        [ModelDefault("AllowEdit", "False")]
        [VisibleInListView(false)]
        public DateTime? ChangedOn
        {
            get { return changedOn; }
            set { SetPropertyValue(nameof(ChangedOn), ref changedOn, value); }
        }
        private ApplicationUser changedBy;
        [Browsable(false)]
        [ModelDefault("AllowEdit", "False")]
        [VisibleInListView(false)]
        public ApplicationUser ChangedBy
        {
            get { return changedBy; }
            set { SetPropertyValue(nameof(ChangedBy), ref changedBy, value); }

        }
        private DateTime? deletedOn;
        [Browsable(false)]
        [ModelDefault("AllowEdit", "False")]
        [VisibleInListView(false)]
        public DateTime? DeletedOn
        {
            get { return deletedOn; }
            set { SetPropertyValue(nameof(DeletedOn), ref deletedOn, value); }
        }

        private ApplicationUser deletedBy;
        [Browsable(false)]
        [ModelDefault("AllowEdit", "False")]
        [VisibleInListView(false)]
        public ApplicationUser DeletedBy
        {
            get { return deletedBy; }
            set { SetPropertyValue(nameof(DeletedBy), ref deletedBy, value); }

        }
    }
}
