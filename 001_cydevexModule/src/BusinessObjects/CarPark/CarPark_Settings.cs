/*
 * Keeps one stored record of car park settings: reminder thresholds, the employees who receive
 * notices, and stamps of who created, changed or deleted it. The key getter always returns a fixed
 * static Guid, so every instance has the same key. GetInstance looks that key up in a session and
 * builds a new unsaved object when none is stored. AfterConstruction fills in defaults and
 * creation stamps for new objects, while OnSaving and OnDeleting add change and deletion stamps
 * with the current user taken from UserHelper.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;
using cydevex.Module.Code.Helpers;
using cydevex.Module.BusinessObjects.HR;
using LlamachantFramework.Module.Attributes;

namespace cydevex.Module.BusinessObjects.CarPark
{
    [SingletonBO]
    [XafDisplayName("Postavke voznog parka")]
    [NavigationItem("Vozni park")]
    [Persistent("CarPark_CarPark_Settings")]
    public class CarPark_Settings : XPCustomObject
    {
        public CarPark_Settings(Session session) : base(session) { }

        /// <summary>
        /// Runs only when an object is first created, not when it is loaded, so these defaults (30
        /// days, 60 days, 1000 km) reach only a record that does not exist yet.
        /// </summary>
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            DefaultRegistrationAlarmDays = 30;
            DefaultLeasingAlarmDays = 60;
            DefaultServiceAlarmKm = 1000;
            CreatedOn = DateTime.Now;
            CreatedBy = UserHelper.GetCurrentUser(Session);
        }

        protected override void OnSaving()
        {
            base.OnSaving();
            // Skips the change stamp when the save belongs to a deletion, so ChangedOn and
            // ChangedBy keep the last real edit and OnDeleting records the deletion.
            if (!IsDeleted)
            {
                ChangedOn = DateTime.Now;
                ChangedBy = UserHelper.GetCurrentUser(Session);
            }
        }

        protected override void OnDeleting()
        {
            base.OnDeleting();
            DeletedOn = DateTime.Now;
            DeletedBy = UserHelper.GetCurrentUser(Session);
        }

        /// <summary>
        /// The getter always returns the static oid and the setter throws its value away, so every
        /// instance reports the same key whatever XPO tries to assign. This is what lets
        /// GetInstance find the stored record by that constant.
        /// </summary>
        [VisibleInListView(false)]
        [VisibleInDetailView(false)]
        [VisibleInLookupListView(false)]
        [Key]
        public Guid Oid
        {
            get { return oid; }
            set { }
        }

        /// <summary>
        /// Shared by all instances. If this value changes, GetInstance no longer finds a record
        /// stored under the old key and builds a new one.
        /// </summary>
        private static Guid oid = Guid.Parse("A1B2C3D4-E5F6-4A7B-8C9D-0123456789AB");

        /// <summary>
        /// The space must be an XPObjectSpace. For any other space the as-cast gives null, and
        /// reading Session then throws a NullReferenceException.
        /// </summary>
        public static CarPark_Settings GetInstance(DevExpress.ExpressApp.IObjectSpace space)
        {
            return GetInstance((space as DevExpress.ExpressApp.Xpo.XPObjectSpace).Session);
        }

        /// <summary>
        /// Returns the stored record if the session has one. Otherwise it returns a new object in
        /// that session without committing it, so its defaults are stored only when the caller's
        /// session commits.
        /// </summary>
        public static CarPark_Settings GetInstance(Session session)
        {
            CarPark_Settings settings = session.GetObjectByKey<CarPark_Settings>(oid);
            if (settings == null)
            {
                settings = new CarPark_Settings(session);
            }
            return settings;
        }

        /// <summary>
        /// Starts at 5. The RuleRange below limits it to 1 through 10 in the Save context, so 0 or
        /// 11 blocks the save.
        /// </summary>
        private int _FirstAidKitDefaultValidityYears = 5;

        [XafDisplayName("Zakonski rok trajanja prve pomoći (godina)")]
        [ToolTip("Zadani rok trajanja novog seta prve pomoći prema važećim propisima (npr. 5 godina).")]
        [DevExpress.Persistent.Validation.RuleRange(DevExpress.Persistent.Validation.DefaultContexts.Save, 1, 10)]
        [Index(0)]
        public int FirstAidKitDefaultValidityYears
        {
            get { return _FirstAidKitDefaultValidityYears; }
            set { SetPropertyValue(nameof(FirstAidKitDefaultValidityYears), ref _FirstAidKitDefaultValidityYears, value); }
        }

        private int _FirstAidKitReminderDays = 30;

        /// <summary>
        /// Allowed values are 1 through 180 on save: for example 30 passes, while 0 or 200 fails
        /// validation.
        /// </summary>
        [XafDisplayName("Upozorenje prije isteka prve pomoći (dana)")]
        [ToolTip("Broj dana prije isteka roka prve pomoći kada sustav počinje prikazivati narančasto upozorenje.")]
        [DevExpress.Persistent.Validation.RuleRange(DevExpress.Persistent.Validation.DefaultContexts.Save, 1, 180)]
        [Index(1)]
        public int FirstAidKitReminderDays
        {
            get { return _FirstAidKitReminderDays; }
            set { SetPropertyValue(nameof(FirstAidKitReminderDays), ref _FirstAidKitReminderDays, value); }
        }

        /// <summary>
        /// Has no field initializer, because AfterConstruction sets it to 30. Unlike the first aid
        /// properties, these three alarm values have no range rule, so zero or negative numbers are
        /// saved as entered.
        /// </summary>
        private int _DefaultRegistrationAlarmDays;

        [XafDisplayName("Alarm za registraciju (dana)")]
        [ToolTip("Koliko dana prije isteka registracije sustav automatski šalje e-mail obavijest.")]
        public int DefaultRegistrationAlarmDays
        {
            get { return _DefaultRegistrationAlarmDays; }
            set { SetPropertyValue(nameof(DefaultRegistrationAlarmDays), ref _DefaultRegistrationAlarmDays, value); }
        }

        private int _DefaultLeasingAlarmDays;

        [XafDisplayName("Alarm za leasing (dana)")]
        [ToolTip("Koliko dana prije isteka leasing ugovora sustav automatski šalje e-mail obavijest.")]
        public int DefaultLeasingAlarmDays
        {
            get { return _DefaultLeasingAlarmDays; }
            set { SetPropertyValue(nameof(DefaultLeasingAlarmDays), ref _DefaultLeasingAlarmDays, value); }
        }

        private int _DefaultServiceAlarmKm;

        [XafDisplayName("Alarm za servis (tolerancija km)")]
        [ToolTip("Koliko kilometara prije planiranog servisa sustav šalje obavijest (npr. 500 km ranije).")]
        public int DefaultServiceAlarmKm
        {
            get { return _DefaultServiceAlarmKm; }
            set { SetPropertyValue(nameof(DefaultServiceAlarmKm), ref _DefaultServiceAlarmKm, value); }
        }

        /// <summary>
        /// XPO pairs this collection with the Employee member that carries the same association
        /// name, and the two ends stay in sync through that pairing.
        /// </summary>
        [Association("CarParkSettings-NotificationEmployees")]
        [XafDisplayName("Primatelji obavijesti (Vozni park)")]
        [ToolTip("Ovi zaposlenici (npr. voditelj voznog parka, uprava) će dobivati automatske mailove.")]
        public XPCollection<Employee> NotificationEmployees
        {
            get { return GetCollection<Employee>(nameof(NotificationEmployees)); }
        }

        /// <summary>
        /// These audit properties are read-only in the UI model and hidden from property grids.
        /// They are filled only by AfterConstruction, OnSaving and OnDeleting.
        /// </summary>
        private DateTime? createdOn;
        [ModelDefault("AllowEdit", "False")]
        [VisibleInListView(false)]
        [XafDisplayName("Kreirano dana")]
        [Browsable(false)]
        public DateTime? CreatedOn
        {
            get { return createdOn; }
            set { SetPropertyValue<DateTime?>(nameof(CreatedOn), ref createdOn, value); }
        }

        private ApplicationUser createdBy;
        [ModelDefault("AllowEdit", "False")]
        [VisibleInListView(false)]
        [XafDisplayName("Kreirao")]
        [Browsable(false)]
        public ApplicationUser CreatedBy
        {
            get { return createdBy; }
            set { SetPropertyValue<ApplicationUser>(nameof(CreatedBy), ref createdBy, value); }
        }

        private DateTime? changedOn;
        [ModelDefault("AllowEdit", "False")]
        [VisibleInListView(false)]
        [XafDisplayName("Izmijenjeno dana")]
        [Browsable(false)]
        public DateTime? ChangedOn
        {
            get { return changedOn; }
            set { SetPropertyValue<DateTime?>(nameof(ChangedOn), ref changedOn, value); }
        }

        private ApplicationUser changedBy;
        [ModelDefault("AllowEdit", "False")]
        [VisibleInListView(false)]
        [XafDisplayName("Izmijenio")]
        [Browsable(false)]
        public ApplicationUser ChangedBy
        {
            get { return changedBy; }
            set { SetPropertyValue<ApplicationUser>(nameof(ChangedBy), ref changedBy, value); }
        }

        private DateTime? deletedOn;
        [ModelDefault("AllowEdit", "False")]
        [VisibleInListView(false)]
        [XafDisplayName("Obrisano dana")]
        [Browsable(false)]
        public DateTime? DeletedOn
        {
            get { return deletedOn; }
            set { SetPropertyValue<DateTime?>(nameof(DeletedOn), ref deletedOn, value); }
        }

        private ApplicationUser deletedBy;
        [ModelDefault("AllowEdit", "False")]
        [VisibleInListView(false)]
        [XafDisplayName("Obrisao")]
        [Browsable(false)]
        public ApplicationUser DeletedBy
        {
            get { return deletedBy; }
            set { SetPropertyValue<ApplicationUser>(nameof(DeletedBy), ref deletedBy, value); }
        }
    }
}
