/*
 * Holds the application-wide settings record that drives the Microsoft 365 integration, mail, SSO
 * and company-registry configuration, and defines the child registry rows and per-year document
 * counters that persist beside it. `CYDEVEX_Settings` always reports one fixed key, so
 * `GetInstance` either loads the single stored row or builds a new unsaved one whose
 * `AfterConstruction` fills in defaults. Saving stamps change audit fields and then copies the
 * mail switch into a global value, while deleting stamps the deletion fields. Appearance rules
 * keyed on `IntegrationProvider` and `AuthenticationMode` show or hide layout groups and single
 * fields as those two values change.
 */
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.BusinessObjects.GDPR;
using cydevex.Module.Code.Attributes;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Code.System;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl.PermissionPolicy;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using LlamachantFramework.Module.Attributes;
using System.ComponentModel;
using Model = DevExpress.ExpressApp.Model;

namespace cydevex.Module.BusinessObjects.System
{
    /// <summary>
    /// These layout-group rules work as a set: with `IntegrationProvider` None the whole
    /// integration group is hidden; any non-Microsoft365 provider hides all three M365 groups. With
    /// Microsoft365, the mode then chooses one group. For example, Microsoft365 plus AppOnly shows
    /// `M365General` and `M365App` and hides `M365Delegated`; switching to Delegated swaps the last
    /// two. `ImmediatePostData` on both driving properties makes the rules re-evaluate as soon as
    /// the editor value changes.
    /// </summary>
    [AppearanceAttribute("HideIntegrationSettingsTab", AppearanceItemType = "LayoutItem", TargetItems = "IntegrationSettings", Criteria = "IntegrationProvider = 'None'", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide)]
    [AppearanceAttribute("HideM365GeneralTab", AppearanceItemType = "LayoutItem", TargetItems = "M365General", Criteria = "IntegrationProvider != 'Microsoft365'", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide)]
    [AppearanceAttribute("HideM365DelegatedTab", AppearanceItemType = "LayoutItem", TargetItems = "M365Delegated", Criteria = "IntegrationProvider != 'Microsoft365' Or AuthenticationMode = 'AppOnly'", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide)]
    [AppearanceAttribute("HideM365AppTab", AppearanceItemType = "LayoutItem", TargetItems = "M365App", Criteria = "IntegrationProvider != 'Microsoft365' Or AuthenticationMode = 'Delegated'", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide)]
    
    [SingletonBO]
    [NavigationItem("Postavke")]
    [XafDisplayName("CYDEVEX Postavke")]
    [Persistent("System_CYDEVEX_Settings")]
    public class CYDEVEX_Settings : XPCustomObject
    {
        #region Fields
        private string _appTargetCalendarEmail;
        private string _appTargetCalendarName;
        private string _delegatedTargetCalendarName;
        /// <summary>
        /// Single key shared by every instance; the `Oid` property returns it and `GetInstance`
        /// looks it up, which is what makes this class a one-row table.
        /// </summary>
        private static Guid oid = Guid.Parse("3a58c6ae-811a-4a62-a15a-24856f1bec0b");
        private string _ServerUri;
        private string _MiddleTierUri;
        private bool _ActivateMailFunction;
        private string _AppOnlyClientId;
        private string _AppOnlyClientSecret;
        private string _AppOnlyTenantId;
        private string _sharePointSiteUrl;
        private string _fromEmailAddress;
        private PermissionPolicyRole _DefaultRole;
        private Company _Company;
        private M365AuthenticationMode _authenticationMode;
        private string _graphRedirectUri;
        private string _authorizedUserAccount;
        private string _encryptedRefreshToken;
        private string _delegatedScopes;
        private string _delegatedClientId;
        private string _delegatedTenantId;
        private IntegrationProvider _integrationProvider;
        private bool _enableM365Mail;
        private bool _enableM365Calendar;
        private bool _enableM365SharePoint;
        private bool _enableSSO;
        #endregion
        public CYDEVEX_Settings(Session session)
            : base(session)
        {
        }

        /// <summary>
        /// Runs only for newly created objects, not for rows loaded from the database, so these
        /// defaults never overwrite stored settings.
        /// </summary>
        public override void AfterConstruction()
        {
            base.AfterConstruction();

            // Inicijalizacija svih obaveznih polja da se izbjegnu NULL vrijednosti u bazi
            ActivateMailFunction = false;
            // The placeholders are non-empty, so the Save-context required-field rules on
            // `AppOnlyClientId` and `AppOnlyClientSecret` pass on a first save before real
            // credentials are entered; they are still run through the encrypting converter when
            // written.
            AppOnlyClientId = "n/a";
            AppOnlyClientSecret = "n/a";
            AppOnlyTenantId = "n/a";
            SharePointSiteUrl = "n/a";
            FromEmailAddress = "n/a";
            DelegatedClientId = "n/a";
            DelegatedTenantId = "n/a";

            // Starting with provider None means the appearance rules hide every integration group
            // until an administrator chooses a provider.
            IntegrationProvider = IntegrationProvider.None;
            // AppOnly is the starting mode, so choosing Microsoft365 first shows the app-only
            // group rather than the delegated one.
            AuthenticationMode = M365AuthenticationMode.AppOnly;
            GraphRedirectUri = "https://localhost:44300/api/m365auth/callback";
            // Space-separated, matching the format the `DelegatedScopes` tooltip asks for;
            // `offline_access` asks the Microsoft identity platform to issue a refresh token
            // alongside the access token.
            DelegatedScopes = "offline_access Mail.ReadWrite Mail.Send User.Read";

            // Local time from `DateTime.Now`, the same clock used by the change and delete stamps
            // below.
            CreatedOn = DateTime.Now;
            CreatedBy = UserHelper.GetCurrentUser(Session);
        }

        /// <summary>
        /// Key property mapped to the primary key. The getter always returns the static key and the
        /// setter discards anything assigned, so values read from the database or set in code
        /// cannot move an instance off that key.
        /// </summary>
        [VisibleInDetailView(false)]
        [VisibleInListView(false)]
        [VisibleInLookupListView(false)]
        [Key]
        public Guid Oid
        {
            get { return oid; }
            set { }
        }

        /// <summary>
        /// Runs after the row has been written, so the global flag only ever follows committed
        /// values; an edit that is never saved does not change it.
        /// </summary>
        protected override void OnSaved()
        {
            base.OnSaved();

            ValueManagers.GlobalValues.ActivatedMailService = this.ActivateMailFunction;
        }

        /// <summary>
        /// Takes the XPO session behind the object space and defers to the session overload, so
        /// both entry points share one lookup.
        /// </summary>
        public static CYDEVEX_Settings GetInstance(IObjectSpace space)
        {
            return GetInstance((space as XPObjectSpace).Session);
        }

        /// <summary>
        /// Looks up the row by the fixed key. When none exists it returns a fresh object in the
        /// same session with the `AfterConstruction` defaults applied; that object reaches the
        /// database only when the caller commits.
        /// </summary>
        public static CYDEVEX_Settings GetInstance(Session session)
        {
            CYDEVEX_Settings settings = session.GetObjectByKey<CYDEVEX_Settings>(oid);
            if (settings is null)
            {
                settings = new CYDEVEX_Settings(session);
            }
            return settings;
        }

        /// <summary>
        /// `ChangedOn` and `ChangedBy` are set on every save, including the first one, so a new row
        /// ends up with both created and changed stamps.
        /// </summary>
        protected override void OnSaving()
        {
            base.OnSaving();

            // A deleted object can still pass through `OnSaving` while its deletion is committed;
            // skipping it keeps the change stamps from moving and leaves the `OnDeleting` stamps
            // as the last record.
            if (!IsDeleted)
            {
                ChangedOn = DateTime.Now;
                ChangedBy = UserHelper.GetCurrentUser(Session);
            }
        }
        /// <summary>
        /// Stamps the deletion time and user before the base deletion proceeds; these values are
        /// persisted only if the row itself survives the delete.
        /// </summary>
        protected override void OnDeleting()
        {
            base.OnDeleting();

            DeletedOn = DateTime.Now;
            DeletedBy = UserHelper.GetCurrentUser(Session);
        }

        /// <summary>
        /// Shown only when the provider is Microsoft365 and `EnableM365Calendar` is true. The same
        /// criteria govern both other calendar fields.
        /// </summary>
        [XafDisplayName("Ciljani kalendar - Email (App-Only)")]
        [ToolTip("Upišite email adresu korisnika ili zajedničkog sandučića (Shared Mailbox) čijem kalendaru servis pristupa.")]
        [Appearance("ShowAppTargetCalendarEmail", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide, Criteria = "IntegrationProvider != 'Microsoft365' Or EnableM365Calendar = False")]
        [Size(255)]
        public string AppTargetCalendarEmail
        {
            get { return _appTargetCalendarEmail; }
            set { SetPropertyValue(nameof(AppTargetCalendarEmail), ref _appTargetCalendarEmail, value); }
        }

        [XafDisplayName("Naziv specifičnog kalendara (App-Only)")]
        [ToolTip("Ostavite prazno za primarni (default) kalendar. Upišite naziv specifičnog kalendara unutar navedenog sandučića (npr. 'Sastanci').")]
        [Appearance("ShowAppTargetCalendarName", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide, Criteria = "IntegrationProvider != 'Microsoft365' Or EnableM365Calendar = False")]
        [Size(255)]
        public string AppTargetCalendarName
        {
            get { return _appTargetCalendarName; }
            set { SetPropertyValue(nameof(AppTargetCalendarName), ref _appTargetCalendarName, value); }
        }

        [XafDisplayName("Naziv ciljanog kalendara (Delegated)")]
        [ToolTip("Ostavite prazno za korištenje primarnog (default) kalendara. Upišite točan naziv drugog kalendara unutar istog računa (npr. 'Godišnji odmori' ili 'Posao').")]
        [Appearance("ShowDelegatedTargetCalendarName", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide, Criteria = "IntegrationProvider != 'Microsoft365' Or EnableM365Calendar = False")]
        [Size(255)]
        public string DelegatedTargetCalendarName
        {
            get { return _delegatedTargetCalendarName; }
            set { SetPropertyValue(nameof(DelegatedTargetCalendarName), ref _delegatedTargetCalendarName, value); }
        }

        [XafDisplayName("Web server/Api server")]
        [ToolTip("Lokacija web servera i api servera za mobilne aplikacije")]
        public string ServerUri
        {
            get { return _ServerUri; }
            set { SetPropertyValue(nameof(ServerUri), ref _ServerUri, value); }
        }

        [XafDisplayName("Server za desktop aplikaciju")]
        public string MiddleTierUri
        {
            get { return _MiddleTierUri; }
            set { SetPropertyValue(nameof(MiddleTierUri), ref _MiddleTierUri, value); }
        }
        /// <summary>
        /// The value saved here is copied to `ValueManagers.GlobalValues.ActivatedMailService` in
        /// `OnSaved`.
        /// </summary>
        [XafDisplayName("Aktiviraj E-mail funkciju")]
        public bool ActivateMailFunction
        {
            get { return _ActivateMailFunction; }
            set { SetPropertyValue(nameof(ActivateMailFunction), ref _ActivateMailFunction, value); }
        }
        /// <summary>
        /// Encrypted through `EncryptedValueConverter` and required on save; `AfterConstruction`
        /// seeds a placeholder so the rule is met before real input.
        /// </summary>
        [XafDisplayName("Microsoft Client ID")]
        [ToolTip("Jedinstveni identifikator aplikacije iz Azure portala")]
        [Index(1)]
        [VisibleInListView(true)]
        [ValueConverter(typeof(EncryptedValueConverter<string>))]
        [RuleRequiredField(DefaultContexts.Save)]
        [DbType("VARCHAR(1000)")]
        [Size(255)]
        public string AppOnlyClientId
        {
            get { return _AppOnlyClientId; }
            set { SetPropertyValue(nameof(AppOnlyClientId), ref _AppOnlyClientId, value); }
        }
        /// <summary>
        /// Password mode masks the editor; the value is encrypted by the converter and required on
        /// save like the client ID.
        /// </summary>
        [XafDisplayName("Microsoft Client Secret")]
        [ToolTip("Tajni ključ aplikacije iz Azure portala")]
        [Index(2)]
        [VisibleInListView(false)]
        [ValueConverter(typeof(EncryptedValueConverter<string>))]
        [Model.ModelDefault("PasswordMode", "true")]
        [RuleRequiredField(DefaultContexts.Save)]
        [DbType("VARCHAR(1000)")]
        [Size(255)]
        public string AppOnlyClientSecret
        {
            get { return _AppOnlyClientSecret; }
            set { SetPropertyValue(nameof(AppOnlyClientSecret), ref _AppOnlyClientSecret, value); }
        }
        /// <summary>
        /// Encrypted like the client ID and secret but has no required-field rule, so it may be
        /// saved empty once the placeholder is cleared.
        /// </summary>
        [XafDisplayName("Microsoft Tenant ID")]
        [Index(3)]
        [VisibleInListView(true)]
        [ValueConverter(typeof(EncryptedValueConverter<string>))]
        [DbType("VARCHAR(1000)")]
        [Size(255)]
        public string AppOnlyTenantId
        {
            get { return _AppOnlyTenantId; }
            set { SetPropertyValue(nameof(AppOnlyTenantId), ref _AppOnlyTenantId, value); }
        }
        [XafDisplayName("SharePoint Site URL")]
        [ToolTip("URL SharePoint stranice (npr. https://sharepoint.com)")]
        [Index(4)]
        [VisibleInListView(true)]
        [Size(255)]
        public string SharePointSiteUrl
        {
            get { return _sharePointSiteUrl; }
            set { SetPropertyValue(nameof(SharePointSiteUrl), ref _sharePointSiteUrl, value); }
        }
        [XafDisplayName("Service Sender Email")]
        [ToolTip("Email adresa s koje će servis slati poruke")]
        [Index(5)]
        [VisibleInListView(true)]
        [Size(255)]
        public string FromEmailAddress
        {
            get { return _fromEmailAddress; }
            set { SetPropertyValue(nameof(FromEmailAddress), ref _fromEmailAddress, value); }
        }

        /// <summary>
        /// Reference to a security role stored with the settings; nothing in this class reads it.
        /// </summary>
        [XafDisplayName("Osnovna uloga")]
        public PermissionPolicyRole DefaultRole
        {
            get => _DefaultRole;
            set => SetPropertyValue(nameof(DefaultRole), ref _DefaultRole, value);
        }

        [XafDisplayName("Tvrtka")]
        public Company Company
        {
            get => _Company;
            set => SetPropertyValue(nameof(Company), ref _Company, value);
        }

        /// <summary>
        /// Selects between the AppOnly and Delegated layout groups through the class-level
        /// appearance rules.
        /// </summary>
        [XafDisplayName("M365 Auth Strategija")]
        [Index(10), ImmediatePostData]
        public M365AuthenticationMode AuthenticationMode
        {
            get { return _authenticationMode; }
            set { SetPropertyValue(nameof(AuthenticationMode), ref _authenticationMode, value); }
        }

        /// <summary>
        /// Seeded in `AfterConstruction` with a default callback address that must be changed to
        /// suit each deployment.
        /// </summary>
        [XafDisplayName("Graph Redirect URI")]
        [ToolTip("Mora odgovarati URI-ju upisanom u Azure App Registration")]
        [Index(11)]
        [Size(255)]
        public string GraphRedirectUri
        {
            get { return _graphRedirectUri; }
            set { SetPropertyValue(nameof(GraphRedirectUri), ref _graphRedirectUri, value); }
        }

        // --- Zahtjev 1: Autorizirani račun ---
        [XafDisplayName("Autorizirani račun")]
        [ToolTip("Korisnički račun koji je dao privolu za Delegated pristup")]
        [Index(12)]
        [Appearance("UserAccountReadOnly", Enabled = false)]
        public string AuthorizedUserAccount
        {
            get { return _authorizedUserAccount; }
            set { SetPropertyValue(nameof(AuthorizedUserAccount), ref _authorizedUserAccount, value); }
        }

        // --- Zahtjev 2: Sigurni Refresh Token ---
        [Size(SizeAttribute.Unlimited)]
        [XafDisplayName("Encrypted Refresh Token")]
        [Browsable(false)] // Skrivamo ga iz UI-a jer ga servis sam osvježava 
        public string EncryptedRefreshToken
        {
            get { return _encryptedRefreshToken; }
            set { SetPropertyValue(nameof(EncryptedRefreshToken), ref _encryptedRefreshToken, value); }
        }

        /// <summary>
        /// Stored in plain text with room for up to 1000 characters; the default list is set in
        /// `AfterConstruction`.
        /// </summary>
        [XafDisplayName("Delegated Scopes")]
        [ToolTip("Popis dozvola odvojen razmakom")]
        [Index(14)]
        [Size(1000)]
        public string DelegatedScopes
        {
            get { return _delegatedScopes; }
            set { SetPropertyValue(nameof(DelegatedScopes), ref _delegatedScopes, value); }
        }

        /// <summary>
        /// The explicit `VARCHAR(1000)` column is wider than the 255 of `Size`, leaving room for
        /// the longer stored form the encrypting converter writes. The same pattern is used on
        /// every converted field here.
        /// </summary>
        [XafDisplayName("Delegated Client ID")]
        [ValueConverter(typeof(EncryptedValueConverter<string>))]
        [DbType("VARCHAR(1000)")]
        [Size(255)]
        public string DelegatedClientId
        {
            get { return _delegatedClientId; }
            set { SetPropertyValue(nameof(DelegatedClientId), ref _delegatedClientId, value); }
        }

        [XafDisplayName("Delegated Tenant ID")]
        [ValueConverter(typeof(EncryptedValueConverter<string>))]
        [DbType("VARCHAR(1000)")]
        [Size(255)]
        public string DelegatedTenantId
        {
            get { return _delegatedTenantId; }
            set { SetPropertyValue(nameof(DelegatedTenantId), ref _delegatedTenantId, value); }
        }

        /// <summary>
        /// Drives every provider-based appearance rule in this class, both layout groups and
        /// individual toggles; `ImmediatePostData` refreshes them as soon as the choice changes.
        /// </summary>
        [XafDisplayName("Glavni sustav integracije")]
        [ToolTip("Odaberite koji vanjski sustav želite koristiti za mailove, kalendare i datoteke.")]
        [ImmediatePostData]
        public IntegrationProvider IntegrationProvider
        {
            get { return _integrationProvider; }
            set { SetPropertyValue(nameof(IntegrationProvider), ref _integrationProvider, value); }
        }

        /// <summary>
        /// Like the calendar and SharePoint toggles, this is hidden unless the provider is
        /// Microsoft365; its stored value is kept even while hidden.
        /// </summary>
        [XafDisplayName("Omogući M365 Mail (Exchange)")]
        // Vidi se SAMO ako je aktivan Graph sustav
        [Appearance("ShowM365MailToggle", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide, Criteria = "IntegrationProvider != 'Microsoft365'")]
        public bool EnableM365Mail
        {
            get { return _enableM365Mail; }
            set { SetPropertyValue(nameof(EnableM365Mail), ref _enableM365Mail, value); }
        }

        [XafDisplayName("Omogući M365 Kalendar")]
        [Appearance("ShowM365CalendarToggle", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide, Criteria = "IntegrationProvider != 'Microsoft365'")]
        public bool EnableM365Calendar
        {
            get { return _enableM365Calendar; }
            set { SetPropertyValue(nameof(EnableM365Calendar), ref _enableM365Calendar, value); }
        }

        [XafDisplayName("Omogući M365 SharePoint")]
        [Appearance("ShowM365SharePointToggle", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide, Criteria = "IntegrationProvider != 'Microsoft365'")]
        public bool EnableM365SharePoint
        {
            get { return _enableM365SharePoint; }
            set { SetPropertyValue(nameof(EnableM365SharePoint), ref _enableM365SharePoint, value); }
        }

        /// <summary>
        /// Not tied to any appearance rule, so it is visible whichever provider is chosen.
        /// </summary>
        [XafDisplayName("Omogući SSO prijavu na razini aplikacije")]
        [ToolTip("Master prekidač za aktivaciju/deaktivaciju Azure AD SSO prijave u cijelom sustavu.")]
        public bool EnableSSO
        {
            get { return _enableSSO; }
            set { SetPropertyValue(nameof(EnableSSO), ref _enableSSO, value); }
        }

        /// <summary>
        /// Aggregated side of the one-to-many link to `CompanyRegistrySettings.Settings`. The child
        /// rows are owned by this record and are edited as part of it.
        /// </summary>
        [Aggregated, Association("CYDEVEXSettings-CompanyRegistries"), XafDisplayName("Registri poslovnih subjekata")]
        public XPCollection<CompanyRegistrySettings> CompanyRegistries
        {
            get { return GetCollection<CompanyRegistrySettings>(nameof(CompanyRegistries)); }
        }

        /// <summary>
        /// Set only in `AfterConstruction`; `AllowEdit` false and `Browsable` false keep the audit
        /// fields out of user editing.
        /// </summary>
        [Model.ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Kreirano dana")]
        [Browsable(false)]
        public DateTime? CreatedOn
        {
            get => createdOn;
            set => SetPropertyValue(nameof(CreatedOn), ref createdOn, value);
        }

        [Model.ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Kreirao")]
        [Browsable(false)]
        public ApplicationUser CreatedBy
        {
            get => createdBy;
            set => SetPropertyValue(nameof(CreatedBy), ref createdBy, value);
        }

        [Model.ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Izmijenjeno dana")]
        [Browsable(false)]
        public DateTime? ChangedOn
        {
            get => changedOn;
            set => SetPropertyValue(nameof(ChangedOn), ref changedOn, value);
        }

        [Model.ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Izmijenio")]
        [Browsable(false)]
        public ApplicationUser ChangedBy
        {
            get => changedBy;
            set => SetPropertyValue(nameof(ChangedBy), ref changedBy, value);
        }

        [Model.ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [Browsable(false)]
        [XafDisplayName("Obrisano dana")]
        public DateTime? DeletedOn
        {
            get => deletedOn;
            set => SetPropertyValue(nameof(DeletedOn), ref deletedOn, value);
        }

        [Model.ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Obrisao")]
        [Browsable(false)]
        public ApplicationUser DeletedBy
        {
            get => deletedBy;
            set => SetPropertyValue(nameof(DeletedBy), ref deletedBy, value);
        }
        /// <summary>
        /// Backing fields for the audit properties, written by `AfterConstruction`, `OnSaving` and
        /// `OnDeleting`.
        /// </summary>
        private DateTime? createdOn;
        private ApplicationUser createdBy;
        private DateTime? changedOn;
        private ApplicationUser changedBy;
        private DateTime? deletedOn;
        private ApplicationUser deletedBy;
    }

    /// <summary>
    /// One entry per business-registry connection, owned by the settings record through the
    /// aggregated association. Each entry carries its own encrypted credentials and an on/off
    /// switch.
    /// </summary>
    [XafDisplayName("Registar poslovnih subjekata")]
    [DefaultProperty(nameof(Name))]
    [Persistent("System_CompanyRegistrySettings")]
    public class CompanyRegistrySettings : cydevexBaseObject
    {
        private CYDEVEX_Settings _settings;
        private string _name;
        private CompanyRegistryType _registryType;
        private string _countryCode;
        private bool _isEnabled;
        private string _clientId;
        private string _clientSecret;
        private DateTime? _lastSuccessfulCheckOn;

        public CompanyRegistrySettings(Session session) : base(session) { }
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            // New registries start disabled, so an entry added before its credentials are filled
            // in stays inactive.
            IsEnabled = false;
        }

        /// <summary>
        /// Other end of the aggregated association. It is hidden from the UI because the owner is
        /// set when the row is added through `CompanyRegistries`.
        /// </summary>
        [Association("CYDEVEXSettings-CompanyRegistries"), Browsable(false)]
        public CYDEVEX_Settings Settings
        {
            get => _settings;
            set => SetPropertyValue(nameof(Settings), ref _settings, value);
        }

        [XafDisplayName("Naziv registra")]
        [Size(150)]
        public string Name
        {
            get => _name;
            set => SetPropertyValue(nameof(Name), ref _name, value);
        }

        /// <summary>
        /// `ImmediatePostData` posts the selection at once, so view rules depending on the registry
        /// type refresh without leaving the editor.
        /// </summary>
        [XafDisplayName("Vrsta registra"), ImmediatePostData]
        public CompanyRegistryType RegistryType
        {
            get => _registryType;
            set => SetPropertyValue(nameof(RegistryType), ref _registryType, value);
        }

        /// <summary>
        /// The column holds at most two characters, sized for a two-letter ISO country code.
        /// </summary>
        [XafDisplayName("ISO oznaka države")]
        [Size(2)]
        public string CountryCode
        {
            get => _countryCode;
            set => SetPropertyValue(nameof(CountryCode), ref _countryCode, value);
        }

        [XafDisplayName("Aktivno")]
        public bool IsEnabled
        {
            get => _isEnabled;
            set => SetPropertyValue(nameof(IsEnabled), ref _isEnabled, value);
        }

        /// <summary>
        /// Encrypted with the same converter and column width as the settings credentials; kept out
        /// of the list view.
        /// </summary>
        [XafDisplayName("Client ID")]
        [ValueConverter(typeof(EncryptedValueConverter<string>))]
        [DbType("VARCHAR(1000)")]
        [Size(255)]
        [VisibleInListView(false)]
        public string ClientId
        {
            get => _clientId;
            set => SetPropertyValue(nameof(ClientId), ref _clientId, value);
        }

        /// <summary>
        /// Masked in the editor, encrypted in storage and hidden from the list view, like the
        /// settings client secret.
        /// </summary>
        [XafDisplayName("Client Secret")]
        [ValueConverter(typeof(EncryptedValueConverter<string>))]
        [Model.ModelDefault("PasswordMode", "true")]
        [DbType("VARCHAR(1000)")]
        [Size(255)]
        [VisibleInListView(false)]
        public string ClientSecret
        {
            get => _clientSecret;
            set => SetPropertyValue(nameof(ClientSecret), ref _clientSecret, value);
        }

        /// <summary>
        /// Read-only in the UI; nothing in this class writes it.
        /// </summary>
        [XafDisplayName("Zadnja uspješna provjera")]
        [Model.ModelDefault("AllowEdit", "False")]
        [VisibleInListView(false)]
        public DateTime? LastSuccessfulCheckOn
        {
            get => _lastSuccessfulCheckOn;
            set => SetPropertyValue(nameof(LastSuccessfulCheckOn), ref _lastSuccessfulCheckOn, value);
        }
    }

    /// <summary>
    /// Internal counter table kept out of the UI by `Browsable` false, even though
    /// `DefaultClassOptions` is applied.
    /// </summary>
    [DefaultClassOptions, Browsable(false)]
    [Persistent("System_DocumentSequence")]
    public class DocumentSequence : cydevexBaseObject
    {
        private SequenceDocumentType _DocumentType;
        private int _Year;
        private int _NextNumber;

        public DocumentSequence(Session session) : base(session) { }

        /// <summary>
        /// The unique index combines `DocumentType` with `Year`, so the database allows one counter
        /// row per document type per year. A second row for the same pair in the same year fails at
        /// commit.
        /// </summary>
        [Indexed("Year", Unique = true)]
        public SequenceDocumentType DocumentType
        {
            get => _DocumentType;
            set => SetPropertyValue(nameof(DocumentType), ref _DocumentType, value);
        }

        public int Year
        {
            get => _Year;
            set => SetPropertyValue(nameof(Year), ref _Year, value);
        }

        /// <summary>
        /// Holds the next number to hand out for its type and year; nothing in this class reads or
        /// advances it.
        /// </summary>
        public int NextNumber
        {
            get => _NextNumber;
            set => SetPropertyValue(nameof(NextNumber), ref _NextNumber, value);
        }
    }
}
