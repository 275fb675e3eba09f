/*
 * Keeps one employee's leave balance for one year. Entitlement, carry-over and paid-leave limits
 * are entered directly, and used and requested day counts are rebuilt from the employee's absence
 * requests by RefreshTotals. The OnChanged override recalculates the stored totals whenever one of
 * their inputs changes. RefreshTotals ends by raising change notifications, which run those
 * recalculations even when a summed count did not change.
 */
using cydevex.Module.Code.Common;
using cydevex.Module.Code.HR;
using DevExpress.Drawing;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.HR;
using System.ComponentModel;
using System.Linq;

namespace cydevex.Module.BusinessObjects.HR {
    /// <summary>
    /// The uniqueness rule, checked on save, allows only one balance per Employee and Year pair, so
    /// RefreshTotals can treat a balance as the single record for that employee's year.
    /// </summary>
    [DefaultProperty("Year")]
    [DevExpress.Xpo.Persistent("HR_AbsenceBalance")]
    [RuleCombinationOfPropertiesIsUnique("AbsenceBalance_EmployeeYear_Unique", DefaultContexts.Save, "Employee;Year", CustomMessageTemplate = "Za ovog zaposlenika već postoji saldo za tu godinu.")]
    public class AbsenceBalance : cydevexBaseObject {
        public AbsenceBalance(DevExpress.Xpo.Session session)
            : base(session) {
        }
        public override void AfterConstruction() {
            base.AfterConstruction();
        }

        /// <summary>
        /// Recomputes the derived stored values from their inputs each time one of those inputs
        /// changes, so they stay consistent without a separate recalculation step.
        /// </summary>
        protected override void OnChanged(string propertyName, object oldValue, object newValue) {
            base.OnChanged(propertyName, oldValue, newValue);
            
            // Values read from the database or written during a save are taken as they are, with
            // no recalculation on top of them.
            if (IsLoading || IsSaving) return;

            // TotalInYear je stored
            if (propertyName == "TotalEntitlement" || propertyName == "CarriedOver" || propertyName == "UsedDays" || propertyName == "RequestedDays")
            {
                // With TotalEntitlement 20 and CarriedOver 5, TotalInYear becomes 25. With
                // UsedDays 8 and RequestedDays 3, Remaining becomes 25 - 11 = 14. Nothing clamps
                // the result, so it can go negative.
                TotalInYear = TotalEntitlement + CarriedOver;
                Remaining = TotalInYear - (UsedDays + RequestedDays);
            }

            // PaidVacationDaysRemaining je stored
            if (propertyName == "MaxPaidVacationDays" || propertyName == "PaidVacationDaysRequested" || propertyName == "PaidVacationDaysUsed")
            {
                // With MaxPaidVacationDays 10, 2 days requested and 3 used, 5 remain. This is
                // computed separately from Remaining and does not affect it.
                PaidVacationDaysRemaining = MaxPaidVacationDays - PaidVacationDaysRequested - PaidVacationDaysUsed;
            }

            // CarriedOverRemaining je stored
            if (propertyName == "CarriedOver" || propertyName == "CarriedOverUsed" || propertyName == "CarriedOverRequested")
            {
                // With CarriedOver 5, CarriedOverUsed 2 and CarriedOverRequested 1,
                // CarriedOverRemaining is 2. A change to CarriedOver updates both this value and
                // Remaining.
                CarriedOverRemaining = CarriedOver - CarriedOverUsed - CarriedOverRequested;
            }

            // NewDaysRemaining je sada computed property umjesto stored
            if (propertyName == "Remaining" || propertyName == "CarriedOverRemaining")
            {
                // NewDaysRemaining has no backing field, so only a change notification is raised,
                // and the UI rereads it from Remaining and CarriedOverRemaining.
                OnChanged(nameof(NewDaysRemaining));
            }
        }

        /// <summary>
        /// Rebuilds the used and requested counts from scratch by re-querying this employee's
        /// requests for the balance year, instead of adjusting the stored counts by a delta.
        /// </summary>
        public void RefreshTotals(int totalDays, AbsenceStatus oldStatus, AbsenceStatus newStatus, AbsenceCategory category)
        {
            // A balance with no Employee has no requests to match, so nothing is counted.
            if (IsLoading || IsSaving || Employee == null) return;

            // Requests are matched by the year of StartDate only, so a request that crosses New
            // Year counts all its TotalDays in its start year. Draft and Cancelled requests never
            // count. Requests in other statuses are loaded, but only Approved and Submitted ones
            // add to any sum below.
            var requests = Session.Query<AbsenceRequest>().Where(r => r.Employee.Oid == Employee.Oid && r.StartDate.Year == Year && r.Status != AbsenceStatus.Draft && r.Status != AbsenceStatus.Cancelled).ToList();

            // UsedDays — samo vacation
            var vacationRequests = requests.Where(r => r.AbsenceType?.Category == AbsenceCategory.Vacation).ToList();
            // Approved requests count as used and Submitted ones as requested. A request whose
            // AbsenceType is null matches no category and is left out of every sum.
            UsedDays = vacationRequests.Where(r => r.Status == AbsenceStatus.Approved).Sum(r => r.TotalDays);
            RequestedDays = vacationRequests.Where(r => r.Status == AbsenceStatus.Submitted).Sum(r => r.TotalDays);

            // PaidVacationDaysUsed — PaidLeave kategorija
            var paidVacRequests = requests.Where(r => r.AbsenceType?.Category == AbsenceCategory.PaidLeave).ToList();
            // PaidLeave requests feed the paid-leave counters, which are kept apart from the
            // vacation entitlement.
            PaidVacationDaysUsed = paidVacRequests.Where(r => r.Status == AbsenceStatus.Approved).Sum(r => r.TotalDays);
            PaidVacationDaysRequested = paidVacRequests.Where(r => r.Status == AbsenceStatus.Submitted).Sum(r => r.TotalDays);

            // SickDaysUsed
            SickDaysUsed = requests.Where(r => r.AbsenceType?.Category == AbsenceCategory.SickLeave && r.Status == AbsenceStatus.Approved).Sum(r => r.TotalDays);

            // OtherDaysUsed/Requested
            var otherRequests = requests.Where(r => r.AbsenceType?.Category == AbsenceCategory.Other).ToList();
            // Other categories are counted for display only and do not reduce any remaining value.
            OtherDaysUsed = otherRequests.Where(r => r.Status == AbsenceStatus.Approved).Sum(r => r.TotalDays);
            OtherDaysRequested = otherRequests.Where(r => r.Status == AbsenceStatus.Submitted).Sum(r => r.TotalDays);

            // Setting a property through SetPropertyValue only notifies when its value actually
            // changes, so these explicit notifications make the override recompute Remaining and
            // PaidVacationDaysRemaining in every case. SickDaysUsed and the Other counters have no
            // dependent totals.
            OnChanged(nameof(UsedDays));
            OnChanged(nameof(PaidVacationDaysUsed));
        }

        #region Fields
        /// <summary>
        /// The employee side of this association holds the list of balances, and Employee is half
        /// of the uniqueness key.
        /// </summary>
        [Association("Employee-VacationBalances"), XafDisplayName("Zaposlenik"), ToolTip("Zaposlenik kojem pripada saldo godišnjeg odmora")]
        public Employee Employee { get => _Employee; set => SetPropertyValue(nameof(Employee), ref _Employee, value); }
        Employee _Employee;

        [XafDisplayName("Godina"), ToolTip("Godina na koju se odnosi saldo godišnjeg odmora"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int Year { get => _Year; set => SetPropertyValue(nameof(Year), ref _Year, value); }
        int _Year;
        
        [XafDisplayName("Ukupno dana"), ToolTip("Ukupan broj dana godišnjeg odmora na koje zaposlenik ima pravo u toj godini"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int TotalEntitlement { get => _TotalEntitlement; set => SetPropertyValue(nameof(TotalEntitlement), ref _TotalEntitlement, value); }
        int _TotalEntitlement;

        [XafDisplayName("Preneseno dana"), ToolTip("Broj dana godišnjeg odmora prenesenih iz prethodne godine"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int CarriedOver { get => _CarriedOver; set => SetPropertyValue(nameof(CarriedOver), ref _CarriedOver, value); }
        int _CarriedOver;

        [XafDisplayName("Ukupno u godini"), ToolTip("Ukupan broj dana godišnjeg odmora koji je zaposlenik imao na raspolaganju u toj godini (uključujući prenesene dane)"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int TotalInYear { get => _TotalInYear; set => SetPropertyValue(nameof(TotalInYear), ref _TotalInYear, value); }
        int _TotalInYear;

        [XafDisplayName("Iskorišteno dana"), ToolTip("Broj dana godišnjeg odmora koje je zaposlenik iskoristio u toj godini"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int UsedDays { get => _UsedDays; set => SetPropertyValue(nameof(UsedDays), ref _UsedDays, value); }
        int _UsedDays;

        [XafDisplayName("Zahtijevano dana"), ToolTip("Broj dana godišnjeg odmora koje je zaposlenik trenutno zatražio, ali još nije odobreno ili odbijeno"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int RequestedDays { get => _RequestedDays; set => SetPropertyValue(nameof(RequestedDays), ref _RequestedDays, value); }
        int _RequestedDays;

        /// <summary>
        /// The appearance rule has no Criteria, so Remaining is always shown bold, white on sea
        /// green, in any view.
        /// </summary>
        [XafDisplayName("Preostalo dana"), ToolTip("Broj dana godišnjeg odmora koje zaposlenik još uvijek ima na raspolaganju u toj godini"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}"), Appearance("PreostaloDana_TamnaZelena", AppearanceItemType = "ViewItem", FontStyle = DXFontStyle.Bold, BackColor = "SeaGreen", FontColor = "White", Context = "Any")]
        public int Remaining { get => _Remaining; set => SetPropertyValue(nameof(Remaining), ref _Remaining, value); }

        [XafDisplayName("Preneseno - iskorišteno"), ToolTip("Broj prenesenih dana iz prethodne godine iskorištenih odobrenim zahtjevima (uključeno u iskorištene dane)"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int CarriedOverUsed { get => _CarriedOverUsed; set => SetPropertyValue(nameof(CarriedOverUsed), ref _CarriedOverUsed, value); }

        [XafDisplayName("Preneseno - zahtijevano"), ToolTip("Broj prenesenih dana iz prethodne godine rezerviranih zahtjevima u postupku odobravanja (uključeno u zahtijevane dane)"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int CarriedOverRequested { get => _CarriedOverRequested; set => SetPropertyValue(nameof(CarriedOverRequested), ref _CarriedOverRequested, value); }

        [XafDisplayName("Preneseno - preostalo"), ToolTip("Broj prenesenih dana iz prethodne godine koji su još na raspolaganju (uključeno u preostale dane)"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int CarriedOverRemaining { get => _CarriedOverRemaining; set => SetPropertyValue(nameof(CarriedOverRemaining), ref _CarriedOverRemaining, value); }

        /// <summary>
        /// With Remaining 14 and CarriedOverRemaining 2, 12 days of this year's own entitlement are
        /// left. Nothing is stored, so the value always matches the two stored fields.
        /// </summary>
        [XafDisplayName("Preostalo iz tekuće godine"), ToolTip("Broj preostalih dana godišnjeg odmora iz tekuće godine, bez prenesenih dana"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int NewDaysRemaining => Remaining - CarriedOverRemaining;

        [XafDisplayName("Iskorišteno dana bolovanja"), ToolTip("Broj dana bolovanja koje je zaposlenik iskoristio u toj godini"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int SickDaysUsed { get => _SickDaysUsed; set => SetPropertyValue(nameof(SickDaysUsed), ref _SickDaysUsed, value); }

        [XafDisplayName("Maksimalno dana plaćenog dopusta"), ToolTip("Maksimalan broj dana plaćenog dopusta na koje zaposlenik ima pravo u toj godini"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int MaxPaidVacationDays { get => _MaxPaidVacationDays; set => SetPropertyValue(nameof(MaxPaidVacationDays), ref _MaxPaidVacationDays, value); }

        [XafDisplayName("Zahtijevano dana plaćenog dopusta"), ToolTip("Broj dana plaćenog dopusta koje je zaposlenik trenutno zatražio, ali još nije odobreno ili odbijeno"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int PaidVacationDaysRequested { get => _PaidVacationDaysRequested; set => SetPropertyValue(nameof(PaidVacationDaysRequested), ref _PaidVacationDaysRequested, value); }

        [XafDisplayName("Iskorišteno dana plaćenog dopusta"), ToolTip("Broj dana plaćenog dopusta koje je zaposlenik iskoristio u toj godini"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int PaidVacationDaysUsed { get => _PaidVacationDaysUsed; set => SetPropertyValue(nameof(PaidVacationDaysUsed), ref _PaidVacationDaysUsed, value); }

        [XafDisplayName("Preostalo dana plaćenog dopusta"), ToolTip("Broj dana plaćenog dopusta koje zaposlenik još uvijek ima na raspolaganju u toj godini"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int PaidVacationDaysRemaining { get => _PaidVacationDaysRemaining; set => SetPropertyValue(nameof(PaidVacationDaysRemaining), ref _PaidVacationDaysRemaining, value); }

        [XafDisplayName("Ostalo - U postupku"), ToolTip("Broj dana za ostale tipove odsustva koji su trenutno u postupku odobravanja"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int OtherDaysRequested { get => _OtherDaysRequested; set => SetPropertyValue(nameof(OtherDaysRequested), ref _OtherDaysRequested, value); }

        [XafDisplayName("Ostalo - Odobreno"), ToolTip("Ukupan broj odobrenih dana za ostale tipove odsustva u toj godini"), ModelDefault("EditMask", "D"), ModelDefault("DisplayFormat", "{0:D}")]
        public int OtherDaysUsed { get => _OtherDaysUsed; set => SetPropertyValue(nameof(OtherDaysUsed), ref _OtherDaysUsed, value); }

        /// <summary>
        /// The appearance rule disables its target item whenever IsLocked is true. It has no effect
        /// on RefreshTotals or OnChanged, which still update the counts.
        /// </summary>
        [XafDisplayName("Zaključano"), Appearance("LockBalance", Criteria = "IsLocked = True", Enabled = false)]
        public bool IsLocked { get => _IsLocked; set => SetPropertyValue(nameof(IsLocked), ref _IsLocked, value); }
        #endregion //Propperties
        bool _IsLocked;
        int _OtherDaysRequested;
        int _OtherDaysUsed;
        int _PaidVacationDaysRemaining;
        int _PaidVacationDaysUsed;
        int _PaidVacationDaysRequested;
        int _MaxPaidVacationDays;
        int _SickDaysUsed;
        int _CarriedOverRemaining;
        int _CarriedOverRequested;
        int _CarriedOverUsed;
        int _Remaining;
    }
}
