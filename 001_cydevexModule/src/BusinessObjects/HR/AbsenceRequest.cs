/*
 * Models one employee absence request as a persisted business object, and keeps its dates, day
 * count, display text, approver, substitute and leave-balance claim in step while it is edited.
 * AfterConstruction fills defaults and picks the first free working day. OnChanged is the central
 * hub. Employee edits reset the approver and the substitute list. Date edits recount working days
 * and flag weekend or holiday boundaries. Status changes and edits to a Submitted request go
 * through AbsenceBalanceService, which unclaims and then re-reserves the claim. Booking errors are
 * kept in fields until OnSaving turns them into a save veto; OnSaving also signs approved
 * requests. Non-persistent flags feed the Appearance rules, and a cached allocation preview shows
 * how a draft vacation would be split across vacation years.
 */
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.Code;
using cydevex.Module.Code.Attributes;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.HR;
using cydevex.Module.Code.HR.Absence;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Security;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Base.Notifications;
using DevExpress.Persistent.Base.ReportsV2;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.BaseImpl.PermissionPolicy;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System.ComponentModel;
using System.Security.Cryptography;
using System.Text.Json;
using System.Linq;
using DevExpress.XtraReports.UI;
using System.Text.Json.Serialization;
using System.Runtime.Serialization;
using System.Globalization;
using cydevex.Module.Code.Helpers;
using DevExpress.Drawing;

namespace cydevex.Module.BusinessObjects.HR;

// The Appearance rules read the non-persistent flags further down (AllowRequestEdit,
// IsSelfApprovalAllowed, AllowManagerEdit, ErrorDateBegin, ErrorDateEnd), so a change to those
// getters changes what the detail view locks or highlights. The list-view rules compare Status by
// enum name, and the RuleCriteria blocks a save whose EndDate precedes StartDate.
[NavigationItem("Ljudski resursi")]
[XafDisplayName("Zahtjev za godišnji odmor")]
[DefaultProperty(nameof(DisplayName))]
[RuleCriteria("VacationRequest_EndDate_Validation", DefaultContexts.Save, "EndDate >= StartDate", "Datum završetka ne može biti prije datuma početka.")]
[DocumentSignatureProperty]
[Appearance("LockRequestEdit", AppearanceItemType = "ViewItem", TargetItems = "Employee, Substitute, AbsenceType, AbsenceSubType, Manager, StartDate, EndDate, Status, Comment, RequestDate", Criteria = "AllowRequestEdit = False", Enabled = false, Context = "DetailView")]
[Appearance("LockManagerForSelfApproval", AppearanceItemType = "ViewItem", TargetItems = "Manager", Criteria = "IsSelfApprovalAllowed = True", Enabled = false, Context = "DetailView")]
[Appearance("UnlockManagerFields", AppearanceItemType = "ViewItem", TargetItems = "ManagerComment", Criteria = "AllowManagerEdit = True", Enabled = true, Context = "DetailView")]
[Appearance("LockManagerFields", AppearanceItemType = "ViewItem", TargetItems = "ManagerComment", Criteria = "AllowManagerEdit = false", Enabled = false, Context = "DetailView")]
[Appearance("List_Status_Submitted", AppearanceItemType = "ViewItem", TargetItems = "*", Context = "ListView", Criteria = "Status = 'Submitted'", FontColor = "Blue")]
[Appearance("List_Status_Approved", AppearanceItemType = "ViewItem", TargetItems = "*", Context = "ListView", Criteria = "Status = 'Approved'", FontColor = "DarkGreen", FontStyle = DXFontStyle.Bold)]
[Appearance("List_Status_Rejected", AppearanceItemType = "ViewItem", TargetItems = "*", Context = "ListView", Criteria = "Status = 'Rejected'", FontColor = "Red")]
[Appearance("List_Status_Cancelled", AppearanceItemType = "ViewItem", TargetItems = "*", Context = "ListView", Criteria = "Status = 'Cancelled'", FontColor = "Gray", FontStyle = DXFontStyle.Strikeout)]
[Appearance("StartDate_ErrorColor", AppearanceItemType = "ViewItem", TargetItems = "StartDate", Criteria = "ErrorDateBegin = True", BackColor = "MistyRose", FontColor = "DarkRed")]
[Appearance("EndDate_ErrorColor", AppearanceItemType = "ViewItem", TargetItems = "EndDate", Criteria = "ErrorDateEnd = True", BackColor = "MistyRose", FontColor = "DarkRed")]
[VisibleInDashboards(true)]
[VisibleInReports(true)]
[Persistent("HR_AbsenceRequest")]
public class AbsenceRequest : cydevexSecureBaseObject {
    
    // Parts of a request being split after approval — used to propagate edited comments
    // to siblings created later in the same save cycle (not persisted).
    private List<AbsenceRequest> _splitParts;

    // Error from the last balance booking, if any
    private string _bookingError;
    // Message from a failed ReleaseBeforeEdit in OnChanged. OnSaving checks it before
    // _bookingError, so a failed unclaim outranks a failed re-reservation.
    private string _releaseError;
    // Set to skip balance re-booking on field edits
    internal bool SuppressBookingSync;

    public AbsenceRequest(Session session) : base(session) { }
    // Runs only when a new object is created, not on reload. Its steps are: Draft status, the HR
    // default absence type if one is configured, a request timestamp, and a start and end date on
    // the first day after today that is not a weekend, holiday or already-booked day.
    public override void AfterConstruction() {
        base.AfterConstruction(); 
        
        // Set default values here
        this.Status = AbsenceStatus.Draft;
        
        // Set default vacation type from HR settings
        var hrSettings = HR_Settings.GetInstance(Session);
        // With no HR settings row, or no default type on it, AbsenceType stays null and the user
        // must pick one; RuleRequiredField enforces this on save.
        if (hrSettings?.DefaultVacationType != null) {
            this.AbsenceType = hrSettings.DefaultVacationType;
        }
      

        // Holds the full current time, not only the date.
        this.RequestDate = DateTime.Now;

        // The search starts tomorrow, so today is never proposed even when it is a working day.
        DateTime initialDate = DateTime.Today.AddDays(1);
        // Holidays are loaded only for this 60-day window, so a date the loop reaches past it is
        // never treated as a holiday.
        DateTime maxDate = initialDate.AddDays(60); // Dovoljna marža za prekid vikenda, praznika i godišnjeg u nastavku

        // The query is materialised before .Date is applied, so the time part is stripped in
        // memory and Contains below compares midnight values.
        var holidaysList = Session.Query<Holidays>()
            .Where(h => h.Date >= initialDate && h.Date <= maxDate)
            .Select(h => h.Date)
            .ToList()
            .Select(d => d.Date)
            .ToList();

        var existingVacations = new List<(DateTime, DateTime)>();
        // This branch depends on Employee already being set when AfterConstruction runs; otherwise
        // no existing requests are excluded and only weekends and holidays are skipped.
        if (this.Employee != null) {
            // Dohvaćamo sve zahtjeve zaposlenika koji nisu otkazani i završavaju od početnog datuma
            var vacationsQuery = Session.Query<AbsenceRequest>()
                .Where(r => r.Employee.Oid == this.Employee.Oid &&
                            r.Status != AbsenceStatus.Cancelled &&
                            r.EndDate >= initialDate); // Filteriramo sve što ne može biti relevantno

            // The tuple holds midnight dates, so the range check in the loop includes both the
            // first and last day of each existing request.
            existingVacations = vacationsQuery
                .Select(r => new { r.StartDate, r.EndDate })
                .ToList()
                .Select(r => (r.StartDate.Date, r.EndDate.Date))
                .ToList();
        }


        // The loop advances one day at a time until all three conditions are false. For example,
        // if tomorrow is a Friday holiday, Friday, Saturday and Sunday are skipped and the Monday
        // after is chosen, unless an existing non-cancelled request covers it.
        while (true)
        {
            // Uvjet A: Da nije subota ili nedjelja
            bool isWeekend = initialDate.DayOfWeek == DayOfWeek.Saturday || initialDate.DayOfWeek == DayOfWeek.Sunday;
            // Uvjet B: Da nije praznik
            bool isHoliday = holidaysList.Contains(initialDate.Date);
            // Uvjet C: Da nije već u mog godišnjeg
            bool isBookedRange = existingVacations.Any(a => initialDate.Date >= a.Item1 && initialDate.Date <= a.Item2);

            // Ako je ijedan uvjet true, to nije ispravan datum -> prelazimo sljedeći dan
            if (isWeekend || isHoliday || isBookedRange)
            {
                initialDate = initialDate.AddDays(1);
                continue; 
            }

            // Ako smo došli ovdje, datum je validan! Izlazimo iz petlje.
            break;
        }
        // Setting StartDate goes through OnChanged; because EndDate is still MinValue there,
        // OnChanged pulls EndDate up to the new start. The next assignment therefore normally
        // changes nothing, and the request begins as a one-day absence.
        this.StartDate = initialDate;
        this.EndDate = initialDate;
        


    }



    protected override void OnLoaded()
    {
        base.OnLoaded();
    }
    // Throwing here aborts the commit. The checks run in a fixed order: rejection comment, day
    // count, stored booking failure, then signing. A request that fails an earlier check is
    // therefore never signed.
    protected override void OnSaving() {
        base.OnSaving(); 
        
      
        // Business logic: Notes are required for Rejected requests
        if (this.Status == AbsenceStatus.Rejected && string.IsNullOrWhiteSpace(this.ManagerComment)) {
            throw new UserFriendlyException("Komentar voditelja je obavezan kada je zahtjev odbijen.");
        }

        // Validacija ukupnog broja dana
        if (this.Status == AbsenceStatus.Submitted || this.Status == AbsenceStatus.Approved)
        {
            // Drafts may save with zero working days; the check applies only once a request is
            // submitted or approved. For example, a Saturday–Sunday range counts 0 days and is
            // refused on submit.
            if (this.TotalDays <= 0)
            {
                throw new UserFriendlyException("Zahtjev mora imati barem jedan radni dan.");
            }
        }

        // A broken booking re-sync or a failed allocation vetoes the save.
        var bookingFailure = _releaseError ?? _bookingError;
        // A deleted request skips the booking veto, so a row whose claim failed can still be
        // removed.
        if (bookingFailure != null && !IsDeleted) {
            throw new UserFriendlyException(bookingFailure);
        }

        // Ispravno generiranje digitalnog potpisa pri odobrenju
        if (this.Status == AbsenceStatus.Approved && string.IsNullOrEmpty(this.VerificationHash))
        {
            // The signature is created only while VerificationHash is empty, so an approved
            // request is signed on its first approving save and later saves keep the existing hash
            // and SignedOn time.
            try
            {
                var payload = SignaturePayloadBuilder.BuildPayload(this); // Payload iz DTO buildera
                this.VerificationHash = DocumentSigner.CreateSignatureFromObject(DocumentSigner.DocumentType.AbsenceRequest, payload);
                
                this.SignedOn = DateTime.Now;
                // When the mail function is switched off in the global settings, both e-mail
                // timestamps are filled at signing time.
                if(!CYDEVEX_Settings.GetInstance(Session).ActivateMailFunction){
                   this.EmailSent =this.DecisionSent =DateTime.Now; 
                }

            }
            catch (Exception ex)
            {
                // Any signing failure, including one from the payload builder, becomes a
                // user-facing message and stops the save.
                throw new UserFriendlyException($"Greška prilikom generiranja digitalnog potpisa: {ex.Message}");
            }
        }
    } 
     
     // Every property setter that uses SetPropertyValue ends up here. Many branches assign other
     // properties, such as EndDate, Manager or TotalDays. Those assignments re-enter this method
     // with their own property name, so one user edit can cascade through several passes.
     protected override void OnChanged(string propertyName, object oldValue, object newValue) {
        base.OnChanged(propertyName, oldValue, newValue);
        // Edits made while XPO loads or saves the object skip all side effects, so stored values
        // are not recalculated or re-booked on read or commit.
        if (oldValue == newValue || IsLoading || IsSaving) { return; }

        // This is computed once before any branch runs. The release below and the rebook near the
        // end then bracket all cascading edits made by this call.
        var bookingFieldChanged = !SuppressBookingSync && IsBookingProperty(propertyName);
        if (bookingFieldChanged && Status == AbsenceStatus.Submitted) {
            // Unclaim before the field is overwritten, so the instance's own oldValue
            // still reflects what the claim was computed from
            try {
                AbsenceBalanceService.ReleaseBeforeEdit(this, propertyName, oldValue);
            } catch (UserFriendlyException ex) {
                // The exception is swallowed so that the edit itself still applies; OnSaving later
                // rethrows the stored message and blocks the commit.
                _releaseError = ex.Message;
            }
        }

        if (propertyName == nameof(Employee))
        {
            
                    // Ako je zaposlenik promijenjen, osvježi voditelja i listu dostupnih zamjena
                    
            if (Employee != null) {
                // Only the employee's first Manager is copied; Manager2 is consulted only in
                // AllowManagerEdit.
                Manager = Employee.Manager;
                
            } else {
                this.Manager = null; 
            }

            // 2. Fallback: Tko nema dodijeljenog vođu? Zatraži samoodobravanje po ispravnoj logici!
            if (Manager == null && Employee != null)
            {
                // An employee with no manager who is listed for self-approval becomes their own
                // approver. Otherwise Manager stays null, and RuleRequiredField blocks the save.
                var settings = HR_Settings.GetInstance(Session);
                // Ako je ovaj zaposlenik u listi dopuštenih za samoodobravanje u ljudskim resursima
                if (settings != null && settings.SelfApprovalAllowedEmployees != null && 
                    settings.SelfApprovalAllowedEmployees.Contains(Employee))
                {
                    Manager = this.Employee;
                }
            }
            // Raises a change notification so the substitute lookup, bound through
            // DataSourceProperty, re-reads its list for the new employee.
            OnChanged (nameof(AvailableSubstitutes));
            // If current substitute is not in new list, reset it
            if (Substitute != null && !AvailableSubstitutes.Contains(Substitute))
            {
                // A substitute chosen for the previous employee is dropped when they are outside
                // the new employee's candidate list.
                Substitute = null;
            }
        }

        // When the subtype changes, derive the end date from its allowed working days
        if (propertyName == nameof(AbsenceSubType) && AbsenceSubType != null && AbsenceSubType.DaysAllowed > 0 && StartDate != DateTime.MinValue) {
            // Subtypes with a day limit fix the end date. For example, DaysAllowed = 3 with a
            // Friday start counts Friday, skips the weekend, and counts Monday and Tuesday, so
            // EndDate becomes that Tuesday.
            EndDate = CalculateEndDateByWorkingDays(StartDate, AbsenceSubType.DaysAllowed);
        }
        


        if (propertyName == nameof(Employee) || propertyName == nameof(StartDate) ||
            propertyName == nameof(EndDate) || propertyName == nameof(AbsenceType) || propertyName == nameof(AbsenceSubType)) {
            // Without a subtype only the type name is shown; with one the text reads "Type /
            // Subtype". Dates use the current culture's short format.
            string subTypeName = (AbsenceSubType == null) ? AbsenceType?.Name : $"{AbsenceType?.Name} / {AbsenceSubType.Name}";
            DisplayName = $"{Employee?.FullName} - {subTypeName} ({StartDate:d} - {EndDate:d})";
        }

        if (propertyName == nameof(StartDate)) {
            // The casts fall back to MinValue when the boxed value is null, so an unset date
            // counts as "no date".
            DateTime oldStart = (DateTime)(oldValue ?? DateTime.MinValue);
            DateTime newStart = (DateTime)(newValue ?? DateTime.MinValue);

            // If the user only changed the START date (not the end date), keep the SAME number of days
            if (newStart != DateTime.MinValue) {
                // If the current end falls before the new start, the request shrinks to one day.
                // Otherwise the old span is kept: start moved from the 10th to the 15th with end
                // on the 12th gives end on the 17th. With no previous start, EndDate is left
                // alone.
                if (EndDate < newStart) {
                    // The end date automatically becomes the same as the new start date (same date of return)
                    EndDate = newStart;
                } else if (oldStart != DateTime.MinValue) {
                    // Otherwise move the end date by the same difference in days
                    var diff = EndDate - oldStart;
                    EndDate = newStart.Add(diff);
                }
            }
            // The StartDate setter has already recounted, but the EndDate shift above may have
            // changed the range, so this recounts again.
            CalculateTotalDays();
        }

        if (propertyName == nameof(StartDate) || propertyName == nameof(EndDate)) {
           
            // Only the flag of the edited field is cleared first, so the checks below recompute
            // both flags from the current dates.
            if (propertyName == nameof(StartDate)) ErrorDateBegin = false;
            if (propertyName == nameof(EndDate)) ErrorDateEnd = false;
           
            // Catches an EndDate edited to before the start: the end is clamped to StartDate
            // instead of waiting for the save rule.
            if (EndDate < StartDate && StartDate != DateTime.MinValue) {
                EndDate = StartDate;
            }

            if (StartDate != DateTime.MinValue && EndDate != DateTime.MinValue) {
                // Period is written only when both dates are set, so it keeps its last value while
                // either date is still MinValue.
                this.Period = $"od {StartDate:dd.MM.yyyy} do {EndDate:dd.MM.yyyy}";
            }

            CalculateTotalDays();

            // Each boundary check queries the Holidays table on every date edit. The flags only
            // colour the fields; they do not block saving.
            if (StartDate != DateTime.MinValue)
            {
               

                if (
                    StartDate.DayOfWeek == DayOfWeek.Saturday||
                    StartDate.DayOfWeek == DayOfWeek.Sunday || 
                        Session.Query<Holidays>().Any(h => h.Date == StartDate.Date)){
                        ErrorDateBegin = true;
                    
                }
            }
            if (EndDate != DateTime.MinValue)
            {
              
                if (
                    EndDate.DayOfWeek == DayOfWeek.Saturday||
                    EndDate.DayOfWeek == DayOfWeek.Sunday || 
                        Session.Query<Holidays>().Any(h => h.Date == EndDate.Date)){
                        ErrorDateEnd = true;
                }
             }
        }

        // The casts assume both status values are present; Status is a non-nullable enum, so its
        // change notification carries enum values.
        if (propertyName == nameof(Status)) {
            AbsenceStatus oldStatus = (AbsenceStatus)oldValue;
            AbsenceStatus newStatus = (AbsenceStatus)newValue;
            try {
                // Moves balance days for the transition. On failure the message is stored for
                // OnSaving and also rethrown, so the status edit itself reports the error at once.
                AbsenceBalanceService.OnStatusChanged(this, oldStatus, newStatus);
                _bookingError = null;
            } catch (UserFriendlyException ex) {
                _bookingError = ex.Message;
                throw;
            }
        }

        // Only edits to the claim's own inputs (row unclaimed above, about to be rebooked)
        if (bookingFieldChanged && Status == AbsenceStatus.Submitted) {
            // This runs after every other branch, so the new reservation is computed from the
            // final dates, employee, type and TotalDays of this edit.
            RebookSubmittedVacation();
        }

        // While split parts are registered, a manager comment or response date entered on this
        // request is copied to the parts, so every new part carries the same decision text.
        if (_splitParts != null && (propertyName == nameof(ManagerComment) || propertyName == nameof(ResponseDate))) {
            // Komentar voditelja i datum odgovora propagiraj na sve nove dijelove kreirane pri ovom spremanju
            foreach (var part in _splitParts) {
                // Parts already in the database or marked deleted are left untouched; only parts
                // created in this save cycle receive the copy.
                if (part.IsDeleted || !Session.IsNewObject(part)) { continue; }
                if (propertyName == nameof(ManagerComment)) { part.ManagerComment = ManagerComment; }
                if (propertyName == nameof(ResponseDate)) { part.ResponseDate = ResponseDate; }
            }
        }

        if (propertyName == nameof(Employee) || propertyName == nameof(StartDate) ||
            propertyName == nameof(EndDate) || propertyName == nameof(AbsenceType) ||
            propertyName == nameof(Status)) {
            // Tells bound views that the computed preview may have changed; the preview's own
            // cache decides whether it is recomputed.
            OnChanged(nameof(AllocationPreview));
        }
    }

    protected override void OnSaved() {
        base.OnSaved();
        // Clearing the list ends comment propagation once the save that created the parts has
        // completed.
        _splitParts = null;
    }

    // ToList copies the sequence, so later changes to the caller's collection do not affect which
    // parts receive propagated comments.
    internal void RegisterSplitParts(IEnumerable<AbsenceRequest> parts) {
        _splitParts = parts.ToList();
    }

    // Komponenta većeg odobrenog zahtjeva: ulazi u Approved kao već sinkronizirana s saldom.
    internal void ApproveAsSplitPart() {
        // LastSyncedStatus is set before Status, so the Status change that follows already sees
        // the part as synced to Approved. It also makes RebookSubmittedVacation return early for
        // this part.
        LastSyncedStatus = AbsenceStatus.Approved;
        ProcessedAt = DateTime.Now;
        Status = AbsenceStatus.Approved;
    }

    // TotalDays is included because every date edit recounts it. The recount is itself treated as
    // a change to the claim's inputs for Submitted requests.
    private static bool IsBookingProperty(string propertyName) {
        return propertyName == nameof(StartDate) || propertyName == nameof(EndDate) ||
               propertyName == nameof(Employee) || propertyName == nameof(AbsenceType) ||
               propertyName == nameof(TotalDays);
    }

    // Re-reserves a submitted claim after an edit; unclaimed by OnChanged when the edit began
    private void RebookSubmittedVacation() {
        // Only vacation requests with an employee hold a balance claim; for others any earlier
        // booking error is cleared, so switching the type away from vacation lifts the save veto.
        if (AbsenceType?.Category != AbsenceCategory.Vacation || Employee == null) {
            _bookingError = null;
            return;
        }
        // Events raised during the split save itself show the claim already owned by a part
        if (LastSyncedStatus == AbsenceStatus.Submitted || LastSyncedStatus == AbsenceStatus.Approved) { return; }

        // Reserve claims the request's days again after the release in OnChanged. A failure is
        // kept rather than thrown, so the user can keep editing and sees the error on save.
        try {
            AbsenceBalanceService.Reserve(this);
            _bookingError = null;
        } catch (UserFriendlyException ex) {
            _bookingError = ex.Message;
        }
    }

    // Pomoćna funkcija koja vraća novi EndDate na temelju broja radnih dana
    private DateTime CalculateEndDateByWorkingDays(DateTime start, int workingDaysToAdd) {
        // An unset start or a non-positive count returns the start unchanged instead of searching.
        if (start == DateTime.MinValue || workingDaysToAdd <= 0) {
            return start;
        }

        // Holidays are loaded for the day count plus 30 extra days; the scan itself has no bound,
        // and days past this window are never treated as holidays.
        DateTime maxFutureDate = start.AddDays(workingDaysToAdd + 30); // + 30 dana sigurne marže za praznike/vikende

        var futureHolidays = Session.Query<Holidays>()
            .Where(h => h.Date >= start.Date && h.Date <= maxFutureDate)
            .Select(h => h.Date)
            .ToList()
            .Select(d => d.Date)
            .ToList();

        // Idemo jedan po jedan dan naprijed
        DateTime currentScanner = start.Date;
        // The start day counts as the first working day when it is not a weekend or holiday. A
        // request for 1 working day that starts on a Monday therefore ends that same Monday.
        int daysCollected = 0;

        // This loop returns only inside; workingDaysToAdd is at least 1 here, and each week
        // contains working days, so the counter always reaches it.
        while (true) {
            bool isWeekend = currentScanner.DayOfWeek == DayOfWeek.Saturday || currentScanner.DayOfWeek == DayOfWeek.Sunday;
            bool isHoliday = futureHolidays.Contains(currentScanner.Date);

            // Ako je dan valjan (nije vikend i nije državni praznik), povećaj brojač
            if (!isWeekend && !isHoliday) {
                daysCollected++;
            }

            // Ako smo skupili dovoljan broj dana, staj i vrati trenutni skener kao NOVI EndDate
            if (daysCollected == workingDaysToAdd) {
                return currentScanner;
            }

            currentScanner = currentScanner.AddDays(1);
        }
    }
    // TotalDays equals the number of working days the balance service returns for the range. The
    // preview and the balance claim therefore count the same days.
    private void CalculateTotalDays() {
        // The counter mirrors the working-day list that gets claimed from the employee's balances
        TotalDays = AbsenceBalanceService.GetWorkingDays(Session, StartDate, EndDate).Count;
    }

    // Re-syncs the balances for a status transition
    public void SyncBalance(AbsenceStatus oldStatus, AbsenceStatus newStatus) {
        // Unlike the Status branch in OnChanged, this does not record a failure in _bookingError,
        // so any exception goes straight to the caller.
        AbsenceBalanceService.OnStatusChanged(this, oldStatus, newStatus);
    }

    // The error flags are non-persistent, so they start false after a reload and reflect only date
    // edits made in the current session.
    [Browsable(false)]
    [NonPersistent]
    public bool ErrorDateBegin
    {
        get { return _errorDateBegin; }
        set { SetPropertyValue(nameof(ErrorDateBegin),ref _errorDateBegin, value); }
    }

    [Browsable(false)]
    [NonPersistent]
    public bool ErrorDateEnd
    {
        get { return _errorDateEnd; }
        set { SetPropertyValue(nameof(ErrorDateEnd), ref _errorDateEnd, value); }
    }

    private bool _errorDateBegin;
    private bool _errorDateEnd;


     protected override void OnDeleting() {
        base.OnDeleting();
     }

    // Stored rather than computed, and rebuilt in OnChanged whenever employee, dates, type or
    // subtype change. It is read-only in the UI.
    private string _displayName;
    [XafDisplayName("Naziv"), Size(1500)]
    [ModelDefault("AllowEdit", "False")]
    public string DisplayName {
        get { return _displayName; }
        set { SetPropertyValue(nameof(DisplayName), ref _displayName, value); }
    }

    // ImmediatePostData sends the selection back at once, so the manager and substitute resets in
    // OnChanged apply before the user leaves the field.
    private Employee _employee;
    [ImmediatePostData]
    [RuleRequiredField(DefaultContexts.Save)]
    [XafDisplayName("Zaposlenik")]
    [Association("Employee-VacationRequests")]
    public Employee Employee {
        get { return _employee; }
        set { SetPropertyValue(nameof(Employee), ref _employee, value); }
    }

    // The lookup offers only AvailableSubstitutes; a value set in code is checked against that
    // list only when Employee changes.
    private Employee _substitute;
    [DataSourceProperty(nameof(AvailableSubstitutes))]
    [XafDisplayName("Zamjena")]
    public Employee Substitute {
        get { return _substitute; }
        set { SetPropertyValue(nameof(Substitute), ref _substitute, value); }
    }

    [Browsable(false)]
    public IList<Employee> AvailableSubstitutes {
        // The database is queried on every read; the requester is always excluded from the result.
        get {
            if (Employee == null || Session == null) return new List<Employee>();

            // 1. Baza dostupnih ljudi (bilo koji drugi zaposlenik)
            var query = Session.Query<Employee>().Where(e => e.Oid != Employee.Oid);

            // 2. Pravilo grupiranja po odjelima (ODJEL JE KLJUČ)
            bool isManager = Employee.IsManager;
            Guid? departmentId = Employee.Department?.Oid;

            // A manager may be covered by anyone in their department, any executive board member
            // or any other manager. A regular employee with a department is limited to that
            // department, and one without a department gets no candidates.
            if (isManager)
            {
                // VODITELJ: zamjena iz istog odjela, iz uprave ili drugi voditelj
                return query
                    .Where(e => (departmentId.HasValue && e.Department != null && e.Department.Oid == departmentId.Value) ||
                                e.IsExecutiveBoard == true ||
                                e.IsManager == true)
                    .ToList();
            }
            else if (departmentId.HasValue)
            {
                // OBICAN ZAPOSLENIK: MORA biti iz istog odjela
                return query.Where(e => e.Department != null && e.Department.Oid == departmentId.Value).ToList();
            }

            // Fallback: Ako odjel ne postoji, nema dostupnih zamjena
            return new List<Employee>();
        }
    }

    // True when the given manager has an approved request whose date range includes checkDate.
    // Submitted or draft absences do not count.
    private bool IsManagerAbsent(Employee manager, DateTime checkDate)
    {
        if (manager == null || Session == null) return false;
       
        
        var dateToCheck = checkDate.Date;

        return Session.Query<AbsenceRequest>()
            .Any(r => r.Employee.Oid == manager.Oid &&
                      r.Status == AbsenceStatus.Approved &&
                      r.StartDate.Date <= dateToCheck &&
                      r.EndDate.Date >= dateToCheck
            );
    }
    [Browsable(false)]
    public bool IsSelfApprovalAllowed
    {
        // Recomputed on each read. It uses the same settings list as the self-approval fallback in
        // OnChanged, so the Manager field is locked exactly for those employees.
        get
        {
            // Bez odabranog zaposlenika nema samoodobravanja
            if (Employee == null) return false;

            var settings = HR_Settings.GetInstance(Session);

            // Ako je ovaj zaposlenik popisan u detalj view-u HR Settingsa, polje mora ostati vizualno zaključano
            return settings?.SelfApprovalAllowedEmployees != null && 
                   settings.SelfApprovalAllowedEmployees.Contains(Employee);
        }
    }
    // ==========================================
    // 1. TKO SMIJE AŽURIRATI SAM ZAHTJEV (PODACI O ODSUSTVU)
    // ==========================================
    [NonPersistent]
    [Browsable(false)]
    [DocumentSignatureIgnoreProperty]
    public bool AllowRequestEdit
    {
        // Draft requests are editable by anyone who can open them. After submission only users
        // with a role named exactly "HR", or an administrative role, can edit.
        get
        {
            // 1. Ako je zahtjev tek u nacrtu (Draft), smije se uređivati
            if (this.Status == AbsenceStatus.Draft)
            {
                return true;
            }

            // 2. Inače provjeravamo trenutnog korisnika
            if (DevExpress.ExpressApp.SecuritySystem.CurrentUser is PermissionPolicyUser user)
            {
                // Dohvatimo sve role trenutnog korisnika. 
                // Ako je ijedna uloga naziva "HR" ili je označena kao Administrative
                return user.Roles.Any(r => r.Name == "HR" || r.IsAdministrative);
            }

            // Users that are not PermissionPolicyUser instances, and a missing current user, get
            // no edit rights after Draft.
            return false;
        }
    }


    // ==========================================
    // 2. TKO SMIJE PISATI DOLJE U POLJE "ManagerComment"
    // ==========================================
    
    [NonPersistent]
    [Browsable(false)]
    [DocumentSignatureIgnoreProperty]
    public bool AllowManagerEdit
    {
        // The comment field opens only while Status is Submitted; in every other status it is
        // locked, whoever the user is.
        get
        {
            // Pisanje u ManagerComment je moguće samo dok je zahtjev poslan na odobrenje
            if (this.Status == AbsenceStatus.Submitted )
            {
                // The current user must be an Employee instance; any other user type falls through
                // to false.
                if (DevExpress.ExpressApp.SecuritySystem.CurrentUser is Employee user)
                {
                    // 1. HR: Prolazi ako u bazi ima bilo koju ulogu naziva "hr" ili "HR"
                    bool isHrRole = user.Roles.Any(r => 
                        r.Name.Equals("hr", StringComparison.OrdinalIgnoreCase) || r.IsAdministrative);
                    if (isHrRole) return true;

                    var isRequestManager = this.Manager is not null && this.Manager.Oid == user.Oid;
                    // Either the approver stored on the request, or the employee's first or second
                    // manager, may comment.
                    var isEmployeesManager = this.Employee is not null && (this.Employee.Manager is not null && this.Employee.Manager.Oid == user.Oid ||this.Employee.Manager2 is not null && this.Employee.Manager2.Oid==user.Oid);
                    // 3. Dozvola pisanja komentara: Ako uspije bilo koji od ovih uvjeta
                    if (isRequestManager ||isEmployeesManager)
                    {
                        return true;
                    }

                    // 4. Scenarij za zamjene
                    if (this.Substitute != null && this.Substitute.Oid == user.Oid)
                    {
                        // A substitute may comment only if they are a manager themselves and the
                        // request's manager is on an approved absence today. If the manager is not
                        // absent, this returns false without trying the other rules.
                        if (user.IsManager && this.Manager != null)
                        {
                            return IsManagerAbsent(this.Manager, DateTime.Today);
                        }
                    }
                }
            }

            // Svi ostali su zaključani
            return false;
        }
    }
    [NonPersistent]
    [Browsable(false)]
    [DocumentSignatureIgnoreProperty]
    public bool AllowRequest
    {
        // With no type chosen, and for sick or other leave, the request is allowed. Vacation is
        // allowed only when the balance preview shows no shortfall. Paid leave is checked against
        // the employee's balance for the start year. Every other category is refused.
        get
        {
            // 1. Sigurnosna provjera: ako tip nije odabran
            if (this.AbsenceType == null )
            {
                return true; 
            }
            if (this.AbsenceType.Category == AbsenceCategory.SickLeave ||this.AbsenceType.Category == AbsenceCategory.Other )
            {
                return true; 
            }
            if (this.AbsenceType.Category == AbsenceCategory.Vacation )
            {
                // Preview is called directly, so its exceptions reach the caller, unlike the
                // cached AllocationPreview path, which swallows them.
                return AbsenceBalanceService.Preview(this).Shortfall == 0;
            }
            
            // 2. Određujemo godinu iz datuma početka odsustva podnositelja zahtjeva
            int year = this.StartDate.Year;
            
            // 3. Tražimo bilancu odsustava točno za tog zaposlenika i tu godinu
          
            var balance = Session.FindObject<AbsenceBalance>(CriteriaOperator.Parse("Employee = ? And Year = ?", this.Employee, year));

            // Ako bilanca za tu godinu ne postoji, vraćamo false
           if (balance == null) return false;


            // 4. Provjera za plaćeni dopust (PaidLeave)
            if (this.AbsenceType.Category == AbsenceCategory.PaidLeave)
            {
                // Paid leave draws on the remaining paid vacation days. For example, 2 remaining
                // and TotalDays 3 refuses the request even if the subtype allows 3.
                bool hasEnoughVacationDays = balance.PaidVacationDaysRemaining >= this.TotalDays;
                bool fitsSubtypeLimit = true;
                
                // Ako postoji podtip koji ima svoj definiran limit (npr. "Osobni dan" 3 dana)
                if (this.AbsenceSubType != null && this.AbsenceSubType.DaysAllowed > 0)
                {
                    // A subtype limit of 0 or less means no extra cap.
                    fitsSubtypeLimit = this.TotalDays <= this.AbsenceSubType.DaysAllowed;
                }

                return hasEnoughVacationDays && fitsSubtypeLimit;
            }
            
            // Svi ostali slučajevi (neplaćeni itd.)
            return false;
        }
    }


    private AbsenceType _absenceType;
    [ImmediatePostData]
    [RuleRequiredField]
    [XafDisplayName("Tip odsustva")]
    [Association("VacationType-VacationRequests")]
    public AbsenceType AbsenceType
    {
        get { return _absenceType; }
        set { 
            // SetPropertyValue returns true only when the value actually changed, so re-selecting
            // the same type keeps the chosen subtype.
            if (SetPropertyValue(nameof(AbsenceType), ref _absenceType, value)) {
                // During load or save the subtype is kept. Without this guard, loading a request
                // would null its stored subtype when the type is set first.
                if (!IsLoading && !IsSaving) {
                    AbsenceSubType = null;
                }
            }
        }
    }

    // Text form of the range with dd.MM.yyyy dates, written by OnChanged; it is hidden in views.
    private string _Period;
    [Browsable(false)]
    [Size(500)]
    public string Period
    {
        get { return _Period; }
        set { SetPropertyValue(nameof(Period), ref _Period, value); }
    }

    private AbsenceSubType _absenceSubType;
    // The lookup lists only subtypes of the chosen type. The field is hidden when no type is
    // chosen or the type has no subtypes.
    [ImmediatePostData]
    [DataSourceProperty(nameof(AbsenceType) + "." + nameof(AbsenceType.AbsenceSubTypes))]
    [XafDisplayName("Podtip odsustva")]
    [Appearance("HideAbsenceSubType", AppearanceItemType = "ViewItem", TargetItems = "AbsenceSubType", 
                Criteria = "AbsenceType Is Null Or AbsenceType.HasSubTypes = False", Context = "DetailView", Visibility = ViewItemVisibility.Hide)]
    [Association("VacationSubType-VacationRequests")]
    public AbsenceSubType AbsenceSubType
    {
        get { return _absenceSubType; }
        set { SetPropertyValue(nameof(AbsenceSubType), ref _absenceSubType, value); }
    }

    // Filled from the employee in OnChanged and locked for self-approval; saving requires a value.
    private Employee _manager;
    [XafDisplayName("Voditelj / Odobrava")]
    [RuleRequiredField(DefaultContexts.Save)]
    public Employee Manager
    {
        get { return _manager; }
        set { SetPropertyValue(nameof(Manager), ref _manager, value); }
    }

    private DateTime _startDate;
    [ImmediatePostData]
    [RuleRequiredField("VacationRequest_StartDate_Required", DefaultContexts.Save, "Datum početka mora biti definiran.")]
    [XafDisplayName("Datum početka")]
    public DateTime StartDate
    {
        get { return _startDate; }
        set { 
            // The working-day recount runs only for real user or code edits, not while XPO loads
            // or saves.
            if (SetPropertyValue(nameof(StartDate), ref _startDate, value)) {
                if (!IsLoading && !IsSaving) {
                    CalculateTotalDays();
                }
            }
        }
    }

    private DateTime _endDate;
    [ImmediatePostData]
    [RuleRequiredField("VacationRequest_EndDate_Required", DefaultContexts.Save, "Datum završetka mora biti definiran.")]
    [XafDisplayName("Datum završetka")]
    public DateTime EndDate
    {
        get { return _endDate; }
        set { 
            if (SetPropertyValue(nameof(EndDate), ref _endDate, value)) {
                if (!IsLoading && !IsSaving) {
                    CalculateTotalDays();
                }
            }
        }
    }

    // Read-only in the UI; it is always derived from the date range through CalculateTotalDays.
    private int _totalDays;
    [XafDisplayName("Ukupno dana")]
    [ModelDefault("AllowEdit", "False")]
    public int TotalDays
    {
        get { return _totalDays; }
        set { SetPropertyValue(nameof(TotalDays), ref _totalDays, value); }
    }

    private AbsenceStatus _status;
    // ImmediatePostData makes a status pick run the balance transition in OnChanged at once, so a
    // booking error is shown while editing.
    [ImmediatePostData]
    [XafDisplayName("Status")]
    public AbsenceStatus Status
    {
        get { return _status; }
        set { SetPropertyValue(nameof(Status), ref _status, value); }
    }

    private string _comment;
    [XafDisplayName("Komentar zaposlenika")]
    [Size(2000)]
    [VisibleInListView(false)]
    // For employee to explain request
    public string Comment
    {
        get { return _comment; }
        set { SetPropertyValue(nameof(Comment), ref _comment, value); }
    }

    // Must be non-blank for a Rejected request when it is saved; split parts receive copies of
    // edits made during the save that creates them.
    private string _managerComment;
    [XafDisplayName("Komentar voditelja")]
    [Size(2000)]
    [VisibleInListView(false)]
    // For manager to record suggestions when changing status
    public string ManagerComment
    {
        get { return _managerComment; }
        set { SetPropertyValue(nameof(ManagerComment), ref _managerComment, value); }
    }

    // Excluded from the signature payload; set once at construction to the creation time.
    private DateTime? _requestDate;
    [XafDisplayName("Datum zahtjeva")]
    [DocumentSignatureIgnoreProperty]
    [Browsable(false)]
    public DateTime? RequestDate
    {
        get { return _requestDate; }
        set { SetPropertyValue(nameof(RequestDate), ref _requestDate, value); }
    }

    private DateTime? _responseDate;
    [XafDisplayName("Datum odgovora")]
    [Browsable(false)]
    public DateTime? ResponseDate
    {
        get { return _responseDate; }
        set { SetPropertyValue(nameof(ResponseDate), ref _responseDate, value); }
    }



    // These timestamps record e-mail dispatch, are excluded from the signature, and are hidden
    // from views. Signing fills EmailSent and DecisionSent when the mail function is off.
    private DateTime? _CancelationSent;
    [XafDisplayName("Datum slanja strono emaila")]
    [DocumentSignatureIgnoreProperty]
    [Browsable(false)]
    public DateTime? CancelationSent
    {
        get { return _CancelationSent; }
        set { SetPropertyValue(nameof(CancelationSent), ref _CancelationSent, value); }
    }

    private DateTime? _decisionSent;
    [XafDisplayName("Datum slanja emaila s odlukom")]
    [DocumentSignatureIgnoreProperty]
    [Browsable(false)]
    public DateTime? DecisionSent
    {
        get { return _decisionSent; }
        set { SetPropertyValue(nameof(DecisionSent), ref _decisionSent, value); }
    }

    private DateTime? _EmailSent;
    [XafDisplayName("Datum slanja emaila")]
    [DocumentSignatureIgnoreProperty]
    [Browsable(false)]
    public DateTime? EmailSent
    {
        get { return _EmailSent; }
        set { SetPropertyValue(nameof(EmailSent), ref _EmailSent, value); }
    }
    private DateTime? _reminderSent;
    [XafDisplayName("Datum slanja podsjetnika")]
    [DocumentSignatureIgnoreProperty]
    public DateTime? ReminderSent
    {
        get { return _reminderSent; }
        set { SetPropertyValue(nameof(ReminderSent), ref _reminderSent, value); }
    }

    // Delayed loading fetches the file content only when the property is first read, not with the
    // request row.
    [XafDisplayName("Dokument")]
    [Delayed(true)]
    [DocumentSignatureIgnoreProperty]
    public FileData File
    {
        get { return GetDelayedPropertyValue<FileData>(nameof(File)); }
        set { SetDelayedPropertyValue<FileData>(nameof(File), value); }
    }


    // ODOBRENJE ODSUSTVA
    [XafDisplayName("Odobrenje odustva")]
    [Delayed(true)]
    [ModelDefault("AllowEdit", "False")]
    [DocumentSignatureIgnoreProperty]
    public FileData ApprovalFile
    {
        get { return GetDelayedPropertyValue<FileData>(nameof(ApprovalFile)); }
        set { SetDelayedPropertyValue<FileData>(nameof(ApprovalFile), value); }
    }

    // Set when a split part is approved through ApproveAsSplitPart.
    private DateTime? _processedAt;
    [Browsable(false)]
    [DocumentSignatureIgnoreProperty]
    public DateTime? ProcessedAt
    {
        get { return _processedAt; }
        set { SetPropertyValue(nameof(ProcessedAt), ref _processedAt, value); }
    }

    // Status last matched against the balances; null means never synced. Submitted or Approved
    // stops rebooking and hides the preview.
    private AbsenceStatus? _lastSyncedStatus;
    [Browsable(false)]
    [DocumentSignatureIgnoreProperty]
    public AbsenceStatus? LastSyncedStatus
    {
        get { return _lastSyncedStatus; }
        set { SetPropertyValue(nameof(LastSyncedStatus), ref _lastSyncedStatus, value); }
    }

    // Year of the balance the days were booked against; null falls back to the start year through
    // EffectiveBookedYear.
    private int? _bookedYear;
    [XafDisplayName("Knjiženo na saldo godine")]
    [ToolTip("Godina salda godišnjeg odmora na kojem su knjiženi dani ovog zahtjeva.")]
    [VisibleInListView(false)]
    [VisibleInLookupListView(false)]
    [VisibleInDetailView(false)]
    [ModelDefault("AllowEdit", "False")]
    [IgnoreDataMember]
    [DocumentSignatureIgnoreProperty]
    public int? BookedYear
    {
        get { return _bookedYear; }
        set { SetPropertyValue(nameof(BookedYear), ref _bookedYear, value); }
    }

    // Days of this request booked on the following year's balance; DaysOnBookedYear subtracts them
    // from TotalDays.
    private int? _bookedDaysNextYear;
    [Browsable(false)]
    [ModelDefault("AllowEdit", "False")]
    [IgnoreDataMember]
    [DocumentSignatureIgnoreProperty]
    public int? BookedDaysNextYear
    {
        get { return _bookedDaysNextYear; }
        set { SetPropertyValue(nameof(BookedDaysNextYear), ref _bookedDaysNextYear, value); }
    }

    // Portion of the booked-year days taken from carried-over days; GetExpectedDocumentCount uses
    // it to count documents.
    private int? _bookedCarriedDays;
    [Browsable(false)]
    [ModelDefault("AllowEdit", "False")]
    [IgnoreDataMember]
    [DocumentSignatureIgnoreProperty]
    public int? BookedCarriedDays
    {
        get { return _bookedCarriedDays; }
        set { SetPropertyValue(nameof(BookedCarriedDays), ref _bookedCarriedDays, value); }
    }

    private int? _vacationYear;
    [XafDisplayName("Godišnji odmor za godinu")]
    [ModelDefault("AllowEdit", "False")]
    [DetailViewLayout(LayoutColumnPosition.Right)]
    [Appearance("AbsenceRequest_HideEmptyVacationYear", AppearanceItemType = "ViewItem", TargetItems = "VacationYear", Criteria = "VacationYear Is Null", Context = "DetailView", Visibility = ViewItemVisibility.Hide)]
    [IgnoreDataMember]
    [DocumentSignatureIgnoreProperty]
    public int? VacationYear
    {
        get { return _vacationYear; }
        set { SetPropertyValue(nameof(VacationYear), ref _vacationYear, value); }
    }

    // Split bookkeeping: a shared group id plus this part's position and the total number of
    // parts, filled when a request is split.
    private Guid? _splitGroup;
    [Browsable(false)]
    [ModelDefault("AllowEdit", "False")]
    [IgnoreDataMember]
    [DocumentSignatureIgnoreProperty]
    public Guid? SplitGroup
    {
        get { return _splitGroup; }
        set { SetPropertyValue(nameof(SplitGroup), ref _splitGroup, value); }
    }

    private int? _splitPart;
    [Browsable(false)]
    [ModelDefault("AllowEdit", "False")]
    [IgnoreDataMember]
    [DocumentSignatureIgnoreProperty]
    public int? SplitPart
    {
        get { return _splitPart; }
        set { SetPropertyValue(nameof(SplitPart), ref _splitPart, value); }
    }

    private int? _splitCount;
    [Browsable(false)]
    [ModelDefault("AllowEdit", "False")]
    [IgnoreDataMember]
    [DocumentSignatureIgnoreProperty]
    public int? SplitCount
    {
        get { return _splitCount; }
        set { SetPropertyValue(nameof(SplitCount), ref _splitCount, value); }
    }

    [NonPersistent]
    [XafDisplayName("Dio zahtjeva")]
    [ToolTip("Redni broj dijela i ukupan broj dijelova kada je zahtjev nakon odobrenja podijeljen po godinama godišnjeg odmora.")]
    [VisibleInLookupListView(false)]
    [DetailViewLayout(LayoutColumnPosition.Right)]
    [Appearance("AbsenceRequest_HideEmptySplitInfo", AppearanceItemType = "ViewItem", TargetItems = "SplitInfo", Criteria = "SplitPart Is Null", Context = "DetailView", Visibility = ViewItemVisibility.Hide)]
    [DocumentSignatureIgnoreProperty]
    public string SplitInfo
    {
        get
        {
            // Both numbers must be present; otherwise the field is empty and its Appearance rule
            // hides it. Part 2 of 3 shows as "2/3".
            if (SplitPart == null || SplitCount == null) {
                return string.Empty;
            }

            return $"{SplitPart.Value}/{SplitCount.Value}";
        }
    }

    [NonPersistent]
    [Browsable(false)]
    [DocumentSignatureIgnoreProperty]
    public int EffectiveBookedYear => BookedYear ?? StartDate.Year;

    // For example, TotalDays 10 with 3 days booked on the next year gives 7 days on the booked
    // year; a null next-year count counts as 0.
    [NonPersistent]
    [Browsable(false)]
    [DocumentSignatureIgnoreProperty]
    public int DaysOnBookedYear => TotalDays - (BookedDaysNextYear ?? 0);

    // Computed on read from the cached preview; the start year is the fallback when a shortfall
    // carries no year of its own.
    [NonPersistent]
    [XafDisplayName("Raspodjela dana po godinama")]
    [ToolTip("Iz kojeg će se godišnjeg odmora uzeti dani ovog zahtjeva. Stari dani uvijek se troše prvi.")]
    [ModelDefault("AllowEdit", "False")]
    [VisibleInListView(false)]
    [VisibleInLookupListView(false)]
    [DetailViewLayout(LayoutColumnPosition.Left)]
    [Appearance("AbsenceRequest_HideEmptyAllocationPreview", AppearanceItemType = "ViewItem", TargetItems = "AllocationPreview", Criteria = "AllocationPreview Is Null", Context = "DetailView", Visibility = ViewItemVisibility.Hide)]
    [IgnoreDataMember]
    [DocumentSignatureIgnoreProperty]
    public string AllocationPreview => FormatAllocationPreview(GetAllocationPreviewResult(), StartDate.Year);

    // Preliminary split for draft Vacation requests not yet synced to a balance;
    // null (hidden) otherwise
    private bool IsAllocationPreviewApplicable {
        get {
            // The preview shows only for an undeleted draft vacation request with an employee that
            // has not yet been synced to a balance and has a valid, non-inverted date range.
            if (Session == null || IsDeleted) { return false; }
            if (AbsenceType?.Category != AbsenceCategory.Vacation || Employee == null) { return false; }
            if (Status != AbsenceStatus.Draft) { return false; }
            if (LastSyncedStatus == AbsenceStatus.Submitted || LastSyncedStatus == AbsenceStatus.Approved) { return false; }
            if (StartDate == DateTime.MinValue || EndDate == DateTime.MinValue) { return false; }
            return EndDate >= StartDate;
        }
    }

    // Recomputed on every read with several queries, so the last result
    // is cached until an input change yields a different key
    private (Employee employee, DateTime startDate, DateTime endDate, AbsenceType absenceType,
        AbsenceStatus status, AbsenceStatus? lastSyncedStatus)? _previewKey;
    // Cache of the last preview; _previewCached separates "not computed yet" from a cached null
    // result.
    private AllocationResult _previewResult;
    private bool _previewCached;

    private AllocationResult GetAllocationPreviewResult() {
        if (!IsAllocationPreviewApplicable) { return null; }

        // The key holds every input the preview depends on; entity members compare by reference,
        // so picking another object instance invalidates the cache.
        var key = (Employee, StartDate, EndDate, AbsenceType, Status, LastSyncedStatus);
        // The cached result is reused only when every key member equals the previous read. For
        // example, editing only Comment keeps the cache, while changing EndDate forces a new
        // preview.
        if (_previewCached && ((_previewKey == null) ? key.Equals(default) : _previewKey.Value.Equals(key))) {
            return _previewResult;
        }

        AllocationResult result;
        // A failing preview is cached as null, so the field hides itself and the same inputs are
        // not retried until one of them changes.
        try {
            result = AbsenceBalanceService.Preview(this);
        } catch (Exception) {
            // A broken allocation is reported by validation on Save, not in a column caption
            result = null;
        }

        _previewKey = key;
        _previewResult = result;
        _previewCached = true;
        return result;
    }

    // Pure formatter; the shortfall wording also serves callers without a persisted request
    public static string FormatAllocationPreview(AllocationResult result, int fallbackYear) {
        // Returns null for no result, which hides the field. A shortfall wins over segments: 3
        // missing days with no ShortfallYear and fallback year Y read "Nedostaje 3 dana za Y.
        // godinu".
        if (result == null) { return null; }
        if (result.Shortfall > 0) {
            int shortfallYear = result.ShortfallYear ?? fallbackYear;
            return $"Nedostaje {result.Shortfall} {DaysWord(result.Shortfall)} za {shortfallYear}. godinu";
        }
        // An allocation without segments also yields null, so nothing is shown rather than an
        // empty string.
        if (result.Segments == null || result.Segments.Count == 0) { return null; }

        // Segments are joined with commas, each listing its day count, vacation year and range.
        // Dates use dd.MM.yyyy with the invariant culture, so the output does not depend on the UI
        // culture.
        return string.Join(", ", result.Segments
            .Select(s => $"{s.Days} {DaysWord(s.Days)} iz GO {s.VacationYear} " +
                         $"({s.Start.ToString("dd.MM.yyyy", CultureInfo.InvariantCulture)} – {s.End.ToString("dd.MM.yyyy", CultureInfo.InvariantCulture)})"));
    }

    // Number of report documents printed per absence
    public int GetExpectedDocumentCount() {
        // Non-vacation absences always produce exactly one document.
        if (AbsenceType?.Category != AbsenceCategory.Vacation) { return 1; }

        // Claim imported at rollover: the claimed allocation beats the live law order,
        // which would otherwise mix the carried days with today's balance
        if (LastSyncedStatus == AbsenceStatus.Submitted && BookedYear != null && BookedCarriedDays != null) {
            // For example, TotalDays 10, BookedDaysNextYear 2 and BookedCarriedDays 3 give 8 days
            // on the booked year and 5 current days. Carried, current and next-year portions are
            // all positive, so 3 documents.
            int carriedDays = BookedCarriedDays.Value;
            int currentDays = DaysOnBookedYear - carriedDays;
            int nextYearDays = BookedDaysNextYear ?? 0;
            return (carriedDays > 0 ? 1 : 0) + (currentDays > 0 ? 1 : 0) + (nextYearDays > 0 ? 1 : 0);
        }

        // Otherwise the live preview decides: one document per segment, none for a shortfall. A
        // null preview, such as for a synced or non-draft request, yields 0.
        AllocationResult result = GetAllocationPreviewResult();
        if (result != null) {
            return result.Shortfall > 0 ? 0 : result.Segments.Count;
        }
        return 0;
    }

    // Picks the singular form for counts ending in 1 except those ending in 11. So 1 and 21 give
    // "dan", while 11, 5 and 12 give "dana".
    private static string DaysWord(int n) {
        return (n % 10 == 1 && n % 100 != 11) ? "dan" : "dana";
    }
}
