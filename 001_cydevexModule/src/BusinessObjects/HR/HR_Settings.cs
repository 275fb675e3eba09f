/*
 * Holds application-wide HR settings in a single row of HR_HR_Settings, reached through
 * GetInstance rather than by constructing objects directly. The key property returns one fixed
 * Guid, so GetInstance looks up that key in the given session and, when nothing is stored yet,
 * builds a new object that carries the same key. AfterConstruction seeds the numeric defaults and
 * the creation stamp, OnSaving records the last change and OnDeleting records the deletion, each
 * taking the current user from the object's own session. Two absence types must be chosen before
 * the object passes save validation.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.HR.Shifts;
using cydevex.Module.Code;
using cydevex.Module.Code.Attributes;
using cydevex.Module.Code.Helpers;
using LlamachantFramework.Module.Attributes;

namespace cydevex.Module.BusinessObjects.HR
{
    [XafDisplayName("HR Postavke")]
    [DevExpress.Xpo.Persistent("HR_HR_Settings")]
    [SingletonBO]
    public class HR_Settings : XPCustomObject
    {
        public HR_Settings(Session session) : base(session) { }

        /// <summary>
        /// This runs only for newly created objects, not for ones loaded from storage. For example,
        /// a fresh settings object allows 7 paid days off, 30 vacation days, a 14-day absence
        /// reminder, 12 rest hours and a 180-day visa reminder.
        /// </summary>
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            MaxPaidDaysOff = 7;
            StandardVacationDaysOff = 30;
            AbsenceReminderDays = 14;
            ZorMinDailyRestHours = 12;
            ImmigrationReminderDays = 180;
            CreatedOn = DateTime.Now;
            // The current user is fetched through this object's Session, so the user reference
            // belongs to the same unit of work as the settings.
            CreatedBy = UserHelper.GetCurrentUser(Session);
        }

        protected override void OnSaving()
        {
            base.OnSaving();
            // A deleted object gets no change stamp; its deletion time and user are set in
            // OnDeleting instead.
            if (IsDeleted == false)
            {
                ChangedOn = DateTime.Now;
                ChangedBy = UserHelper.GetCurrentUser(Session);
            }
        }

        /// <summary>
        /// Stamps the deletion time and the current user after the base deletion handling has run.
        /// </summary>
        protected override void OnDeleting()
        {
            base.OnDeleting();
            DeletedOn = DateTime.Now;
            DeletedBy = UserHelper.GetCurrentUser(Session);
        }


        /// <summary>
        /// The key is hidden from every view. Its setter discards assigned values, so every
        /// instance reports the same Guid no matter what storage or callers write to it.
        /// </summary>
        [VisibleInDetailView(false), VisibleInListView(false), VisibleInLookupListView(false)]
        [Key]
        public Guid Oid
        {
            get { return oid; }
            set { }
        }

        /// <summary>
        /// This static key is shared by all instances and is the only key this class ever passes to
        /// GetObjectByKey.
        /// </summary>
        private static Guid oid = Guid.Parse("312f7cc1-d90b-40fe-98a2-805256be6202");

        /// <summary>
        /// Precondition: the object space must be an XPObjectSpace, because the result of the cast
        /// is used directly to reach its Session.
        /// </summary>
        public static HR_Settings GetInstance(IObjectSpace space)
        {
            return GetInstance((space as XPObjectSpace).Session);
        }

        public static HR_Settings GetInstance(Session session)
        {
            // A hit returns the stored settings as loaded into the caller's session.
            HR_Settings result = session.GetObjectByKey<HR_Settings>(oid);
            if (result == null)
            {
                // When nothing is stored, a new unsaved object is created in the caller's session
                // with the defaults from AfterConstruction. It is persisted only when that session
                // commits and the required absence types are set.
                result = new HR_Settings(session);
            }

            return result;
        }

        /// <summary>
        /// Seeded to 7 for new settings. There is no range rule, so zero or negative values are
        /// accepted.
        /// </summary>
        private int _MaxPaidDaysOff;
        [XafDisplayName("Maximalni broj plaćenih slobodnih dana")]
        public int MaxPaidDaysOff
        {
            get { return _MaxPaidDaysOff; }
            set { SetPropertyValue(nameof(MaxPaidDaysOff), ref _MaxPaidDaysOff, value); }
        }
        /// <summary>
        /// Seeded to 30 for new settings, with no bounds check.
        /// </summary>
        private int _StandardVacationDaysOff;
        [XafDisplayName("Standardni broj dana godišnjeg odmora")]
        public int StandardVacationDaysOff
        {
            get { return _StandardVacationDaysOff; }
            set { SetPropertyValue(nameof(StandardVacationDaysOff), ref _StandardVacationDaysOff, value); }
        }

        /// <summary>
        /// Required on save, so the settings cannot be stored until a default absence type is
        /// picked. A fresh instance from GetInstance starts without one.
        /// </summary>
        private AbsenceType _DefaultVacationType;
        [XafDisplayName("Osnovni tip odsustva")]
        [ToolTip("Odaberite zadani tip godišnjeg odmora koji će se automatski postavljati prilikom kreiranja novog zahtjeva za godišnji odmor.")]
        [RuleRequiredField(DefaultContexts.Save)]
        public AbsenceType DefaultVacationType
        {
            get { return _DefaultVacationType; }
            set { SetPropertyValue(nameof(DefaultVacationType), ref _DefaultVacationType, value); }
        }

        /// <summary>
        /// Also required on save, independently of DefaultVacationType, and nothing prevents both
        /// from pointing to the same absence type.
        /// </summary>
        private AbsenceType _VacationTypeForGroupAbsenceSet;
        [XafDisplayName("Tip odsustva za grupno odsustvo")]
        [ToolTip("Odaberite tip odsustva koji će se automatski postavljati prilikom kreiranja novog zahtjeva za grupno odsustvo.")]
        [RuleRequiredField(DefaultContexts.Save)]
        public AbsenceType VacationTypeForGroupAbsenceSet
        {
            get { return _VacationTypeForGroupAbsenceSet; }
            set { SetPropertyValue(nameof(VacationTypeForGroupAbsenceSet), ref _VacationTypeForGroupAbsenceSet, value); }
        }

        /// <summary>
        /// This is a read-only collection loaded through the association. Callers add or remove
        /// employees from it rather than replacing it.
        /// </summary>
        [XafDisplayName("Posalji obavijest za odobreno/odbijeno odsustvo na")]
        [ToolTip("Ovi zaposlenici će automatski dobiti BCC kopiju kada se zahtjev odobri ili odbije.")]
        [Association("HRSettings-BccEmployees")]
        public XPCollection<Employee> AbsenceNotifyEmployees => GetCollection<Employee>(nameof(AbsenceNotifyEmployees));


        /// <summary>
        /// Seeded to 14 for new settings and stored as a plain day count without bounds.
        /// </summary>
        private int _AbsenceReminderDays;
        [XafDisplayName("Podsjenik za početak odsustva")]
        public int AbsenceReminderDays
        {
            get { return _AbsenceReminderDays; }
            set { SetPropertyValue(nameof(AbsenceReminderDays), ref _AbsenceReminderDays, value); }
        }
        /// <summary>
        /// Limited to 255 characters in storage, and the address text is kept as entered, with no
        /// format check here.
        /// </summary>
        private string _CompanyWideMailList;
        [Size(255)]
        [XafDisplayName("Svi zaposlenici mail")]
        [ToolTip("Mail lista za slanje obavijesit na sve zaposlenike firme.")]
        public string CompanyWideMailList
        {
            get { return _CompanyWideMailList; }
            set { SetPropertyValue(nameof(CompanyWideMailList), ref _CompanyWideMailList, value); }
        }

        /// <summary>
        /// Zadana smjena za rad koja se koristi za uredske radnike
        /// </summary>
        private ShiftDefinition _defaultShift;
        /// <summary>
        /// Neither required nor seeded in AfterConstruction, so the default shift stays null until
        /// someone sets it.
        /// </summary>
        [XafDisplayName("Zadana smjena (Default)")]
        [ToolTip("Smjena koja se automatski koristi za radnike koji nemaju rotacijski raspored (npr. uredsko vrijeme 08:00 - 16:00).")]
        public ShiftDefinition DefaultShift {
            get => _defaultShift;
            set => SetPropertyValue(nameof(DefaultShift), ref _defaultShift, value);
        }
        /// <summary>
        /// Seeded to 180 for new settings and stored as a day count with no bounds check.
        /// </summary>
        private int _ImmigrationReminderDays;
        [XafDisplayName("Podsjetnik za istek vize (dana)")]
        [ToolTip("Broj dana prije isteka vize kada sustav automatski označava vizu za produženje.")]
        public int ImmigrationReminderDays {
            get { return _ImmigrationReminderDays; }
            set { SetPropertyValue(nameof(ImmigrationReminderDays), ref _ImmigrationReminderDays, value); }
        }

        /// <summary>
        /// This association is separate from AbsenceNotifyEmployees, so an employee can appear in
        /// either list, in both or in neither.
        /// </summary>
        [XafDisplayName("Zaposlenici s pravom samoodobravanja odsustva")]
        [Association("HRSettings-SelfApproveEmployees")]
        public XPCollection<Employee> SelfApprovalAllowedEmployees => GetCollection<Employee>(nameof(SelfApprovalAllowedEmployees));

        #region Who Created / Modified / Delete 

        /// <summary>
        /// These audit fields are written only by the lifecycle overrides above. AllowEdit False
        /// and Browsable false keep users from editing or browsing them.
        /// </summary>
        DateTime? createdOn;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Kreirano dana")]
        [Browsable(false)]
        public DateTime? CreatedOn {
            get { return createdOn; }
            set { SetPropertyValue("CreatedOn", ref createdOn, value); }
        }
        ApplicationUser createdBy;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Kreirao")]
        [Browsable(false)]
        public ApplicationUser CreatedBy {
            get { return createdBy; }
            set { SetPropertyValue<ApplicationUser>("CreatedBy", ref createdBy, value); }
        }
        DateTime? changedOn;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Izmijenjeno dana")]
        [Browsable(false)]
        public DateTime? ChangedOn {
            get { return changedOn; }
            set { SetPropertyValue("ChangedOn", ref changedOn, value); }
        }
        ApplicationUser changedBy;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Izmijenio")]
        [Browsable(false)]
        public ApplicationUser ChangedBy {
            get { return changedBy; }
            set { SetPropertyValue<ApplicationUser>("ChangedBy", ref changedBy, value); }
        }
        DateTime? deletedOn;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Obrisano dana")]
        [Browsable(false)]
        public DateTime? DeletedOn {
            get { return deletedOn; }
            set { SetPropertyValue("DeletedOn", ref deletedOn, value); }
        }
        ApplicationUser deletedBy;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Obrisao")]
        [Browsable(false)]
        public ApplicationUser DeletedBy {
            get { return deletedBy; }
            set { SetPropertyValue<ApplicationUser>("DeletedBy", ref deletedBy, value); }
        }
        #endregion


        /// <summary>
        /// A double, so fractional hours are allowed. It is seeded to 12 in AfterConstruction, the
        /// value the tooltip gives.
        /// </summary>
        double _zorMinDailyRestHours;
        [XafDisplayName("ZOR - Min. dnevni odmor (sati)")]
        [ToolTip("Zakonski minimum prema ZOR-u je trenutno 12 sati.")]
        public double ZorMinDailyRestHours {
            get => _zorMinDailyRestHours;
            set => SetPropertyValue(nameof(ZorMinDailyRestHours), ref _zorMinDailyRestHours, value);
        }
    }
}
