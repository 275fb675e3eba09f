using cydevex.Module.BusinessObjects.HR;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.Xpo;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using System.Collections.Generic;
using System.Linq;

namespace cydevex.Module.Code.HR.Absence;

/// <summary>
/// Servis za dohvat/kreiranje HR.AbsenceBalance redaka.
///
/// Rezervacija/evidentiranje ikad ne troše dane reda y-2 ili stariji;
/// dani novog zahtjeva koji se ne uklapaju u red y šalju se u red y+1.
/// </summary>
public static class AbsenceBalanceService
{
    /// <summary>
    /// From this year on, days carried over to year Y expire after the
    /// deadline given by <see cref="VacationAllocator.OldDaysDeadline"/>.
    /// Before it the carryover does not expire.
    /// </summary>
    public const int FirstExpiryEnforcedYear = 2027;

    /// <summary>Has the year-<paramref name="year"/> carryover run out by <paramref name="today"/>?</summary>
    private static bool CarriedOverExpired(int year, global::System.DateTime today)
        => year >= FirstExpiryEnforcedYear && today > VacationAllocator.OldDaysDeadline(year);

    /// <summary>
    /// Dohvat ili kreiranje HR.AbsenceBalance reda za (zaposlenika, godina).
    /// Vraća postojeći red; novi red stvara samo za tekuću ili sljedeću godinu.
    /// </summary>
    public static AbsenceBalance? GetOrCreateBalance(
        Session s, Employee e, int year)
        => GetOrCreateBalance(s, e, year, global::System.DateTime.Today);

    /// <summary>
    /// Same as <see cref="GetOrCreateBalance(Session,Employee,int)"/> but with
    /// the date for which it is done passed, instead of "today".
    /// </summary>
    public static AbsenceBalance? GetOrCreateBalance(
        Session s, Employee e, int year, global::System.DateTime today)
    {
        if (s is null || e is null) return null;

        // Postojeći red se uvijek vraća, bez obzira na godinu.
        var existing = FindBalance(s, e, year);
        if (existing is not null) return existing;

        // Ne stvara se red za godinu prije tekuće ili za više od jedne
        // godine unaprijed. Tekuća + jedna unaprijed (Y+1) su dozvoljene.
        if (year < today.Year || year > today.Year + 1) return null;

        // Without HR settings there is no norm to fill in, so no row is created.
        var settings = s.FindObject<HR_Settings>(PersistentCriteriaEvaluationBehavior.InTransaction, null);
        if (settings is null) return null;

        var newBalance = new AbsenceBalance(s)
        {
            Employee             = e,
            Year                 = year,
            // Pro-rata after employment start; day fractions are not kept.
            TotalEntitlement     = ProRatedEntitlement(settings.StandardVacationDaysOff,
                                                       e.EmploymentStart, year),
            // The carryover is not derived from the year before.
            CarriedOver          = 0,
            MaxPaidVacationDays  = settings.MaxPaidDaysOff
        };
        // The row is saved at once so that later lookups with InTransaction in the same session
        // find it.
        newBalance.Save();
        return newBalance;
    }

    /// <summary>
    /// Pro-rata entitlement for the year according to the employment start:
    /// 12 - start month + 1 months times the annual norm / 12, rounded to whole
    /// days with <see cref="global::System.Math.Round(double)"/> (day fractions are NOT kept).
    /// No start or a start in an earlier year → full norm; a start in a later year → 0.
    /// </summary>
    /// <param name="annualDays">The employee's annual vacation entitlement.</param>
    /// <param name="employmentStart">The employee's employment-start date.</param>
    /// <param name="year">The vacation year.</param>
    public static int ProRatedEntitlement(int annualDays, global::System.DateTime? employmentStart, int year)
    {
        int monthsActive;
        // A missing start date or a start in an earlier year counts all 12 months.
        if (employmentStart is null || employmentStart.Value.Year < year)
            monthsActive = 12;
        else if (employmentStart.Value.Year == year)
            monthsActive = 12 - employmentStart.Value.Month + 1;
        else
            monthsActive = 0;

        // Math.Round rounds halves to even. Example: 20 days starting in April is 20 / 12 * 9 =
        // 15. 18 days starting in June is 18 / 12 * 7 = 10.5, which rounds to 10.
        return (int)global::System.Math.Round(annualDays / 12.0 * monthsActive);
    }

    /// <summary>Traženje AbsenceBalance reda prema zaposleniku i godini uz sigurnosnu provjeru.</summary>
    private static AbsenceBalance? FindBalance(Session? s, Employee? e, int year)
    {
        if (s is null || e is null) return null;
        return s.FindObject<AbsenceBalance>(
            PersistentCriteriaEvaluationBehavior.InTransaction,
            CriteriaOperator.Parse("Employee = ? And Year = ?", e, year));
    }

    // ----------------------- Lifecycle hooks -----------------------

    /// <summary>
    /// Računa rezultat alokacije za <see cref="AbsenceRequest"/> bez promjene redova.
    /// </summary>
    public static AllocationResult Preview(AbsenceRequest r)
    {
        global::System.ArgumentNullException.ThrowIfNull(r);
        return Preview(r.Session, r.Employee, r.StartDate, r.EndDate);
    }

    /// <summary>
    /// Računa rezultat alokacije za zaposlenika i raspon datuma (samo postojeći redovi, bez promjena).
    /// </summary>
    public static AllocationResult Preview(
        Session session, Employee? employee, global::System.DateTime start, global::System.DateTime end)
    {
        global::System.ArgumentNullException.ThrowIfNull(session);
        var days = GetWorkingDays(session, start, end);
        var rows = LoadRows(session, employee, start, end, create: false);
        return Allocate(days, rows);
    }

    // ---------- Core state transitions ----------

    /// <summary>
    /// Dobavlja radne dane u rasponu [start..end] isključujući vikende i dane u
    /// Holidays tablici.
    /// </summary>
    public static global::System.Collections.Generic.List<global::System.DateTime> GetWorkingDays(
        DevExpress.Xpo.Session session, global::System.DateTime start, global::System.DateTime end)
    {
        var days = new global::System.Collections.Generic.List<global::System.DateTime>();
        // An unset date or a reversed range yields no working days.
        if (start == global::System.DateTime.MinValue || end == global::System.DateTime.MinValue || end < start)
            return days;

        // Učitaj sve Holidays datume u rasponu u jednom upitu.
        var holidays = session.Query<Holidays>()
            .Where(h => h.Date >= start && h.Date <= end)
            .Select(h => h.Date)
            .ToList()
            .Select(d => d.Date)
            .ToList();

        // Both ends are inclusive, and only whole dates are compared.
        for (var d = start.Date; d <= end.Date; d = d.AddDays(1))
        {
            var isWeekend = d.DayOfWeek == global::System.DayOfWeek.Saturday
                         || d.DayOfWeek == global::System.DayOfWeek.Sunday;
            var isHoliday = holidays.Contains(d.Date);

            if (!isWeekend && !isHoliday)
                days.Add(d);
        }

        return days;
    }

    /// <summary>
    /// Provjerava ima li raspon godišnjeg odmora dovoljno slobodnih dana u redovima
    /// bez ikakve promjene stanja reda.
    /// </summary>
    public static void EnsureAvailable(AbsenceRequest r)
    {
        global::System.ArgumentNullException.ThrowIfNull(r);
        // Creating missing rows here means the check sees the same rows Reserve will use.
        var rows = LoadRows(r.Session, r.Employee, r.StartDate, r.EndDate, create: true);
        var result = Allocate(GetWorkingDays(r.Session, r.StartDate, r.EndDate), rows);
        if (result.Shortfall > 0)
            throw new UserFriendlyException(ShortfallMessage(result, rows, r.StartDate.Year));
    }

    /// <summary>
    /// @Reserve: raspon postaje podnesen i povećava samo RequestedDays/
    /// CarriedOverRequested prvog reda te RequestedDays sljedećeg reda.
    /// Idempotentno ako je raspon već rezerviran.
    /// </summary>
    public static void Reserve(AbsenceRequest r)
    {
        global::System.ArgumentNullException.ThrowIfNull(r);

        // A request that is already Submitted or Approved is not reserved a second time.
        if (IsBooked(r)) return;

        if (r.Employee is null)
            throw new DevExpress.ExpressApp.UserFriendlyException(
                "Zahtjev nema dodijeljenog zaposlenika.");

        var days = GetWorkingDays(r.Session, r.StartDate, r.EndDate);
        var rows = LoadRows(r.Session, r.Employee, r.StartDate, r.EndDate, create: true);
        var result = Allocate(days, rows);
        if (result.Shortfall > 0)
            throw new UserFriendlyException(ShortfallMessage(result, rows, r.StartDate.Year));

        // Allocation may only use the first row (its new and carried days) and the new days of the
        // next row. Any other segment, such as carried days of the next row, means the allocator
        // broke that rule, and nothing has been saved yet.
        var firstYear = result.Segments.Count > 0 ? result.Segments[0].BalanceYear : r.StartDate.Year;
        var firstCarryDays = 0;
        var firstNewDays = 0;
        var nextDays = 0;
        foreach (var segment in result.Segments)
        {
            if (segment.BalanceYear == firstYear)
            {
                firstNewDays += segment.Days;
                if (segment.FromCarriedOver)
                    firstCarryDays += segment.Days;
            }
            else if (segment.BalanceYear == firstYear + 1 && !segment.FromCarriedOver)
            {
                nextDays += segment.Days;
            }
            else
            {
                throw new global::System.InvalidOperationException(
                    $"Unexpected allocation segment on row {segment.BalanceYear} (first row {firstYear}).");
            }
        }

        if (r.TotalDays != days.Count)
        {
            // The flag is raised only for this one assignment. The finally block lowers it again
            // even if the setter throws.
            r.SuppressBookingSync = true;
            try { r.TotalDays = days.Count; }
            finally { r.SuppressBookingSync = false; }
        }

        // First-year part first, after that the second-year part.
        if (firstNewDays > 0)
        {
            var row = rows[firstYear];
            row.RequestedDays           += firstNewDays;
            row.CarriedOverRequested    += firstCarryDays;
            row.Save();
        }
        if (nextDays > 0)
        {
            var row = rows[firstYear + 1];
            row.RequestedDays += nextDays;
            row.Save();
        }

        // These fields are what Commit and Release later rely on to find the same rows and
        // amounts.
        r.BookedYear = firstYear;
        r.BookedCarriedDays = firstCarryDays;
        r.BookedDaysNextYear = nextDays;
        r.LastSyncedStatus  = AbsenceStatus.Submitted;
        r.ProcessedAt       = global::System.DateTime.Now;
    }

    /// <summary>
    /// @Approve: rezervirani dani prelaze iz Requested u Used (CarriedOverRequested
    /// u CarriedOverUsed) u prvom i sljedećem redu. Djeluje samo na podnesen
    /// zahtjev; idempotentno za već odobren.
    /// </summary>
    public static void Commit(AbsenceRequest r)
    {
        global::System.ArgumentNullException.ThrowIfNull(r);
        // Only a request that is currently Submitted has reserved days to move. Any other state
        // returns, which also makes a repeated approval a no-op.
        if (r.LastSyncedStatus != AbsenceStatus.Submitted) return;

        var firstYear = r.EffectiveBookedYear;
        var firstDays = r.DaysOnBookedYear;
        var nextDays  = r.BookedDaysNextYear.GetValueOrDefault();
        var first     = RequireRow(r.Session, r.Employee, firstYear, firstDays);
        var next      = RequireRow(r.Session, r.Employee, firstYear + 1, nextDays);
        // When no carried part was stored, it is taken as the row's CarriedOverRequested, capped
        // by this request's days on the row and never below 0.
        var firstCarried = r.BookedCarriedDays
            ?? (first is null ? 0 : global::System.Math.Min(
                global::System.Math.Max(0, first.CarriedOverRequested), global::System.Math.Max(0, firstDays)));
        if (first is not null)
        {
            EnsureNotNegative(first, "RequestedDays", first.RequestedDays, firstDays);
            EnsureNotNegative(first, "CarriedOverRequested", first.CarriedOverRequested, firstCarried);
        }
        if (next is not null)
            EnsureNotNegative(next, "RequestedDays", next.RequestedDays, nextDays);

        // If there are no days to move, the first row is not saved.
        if (first is not null && (firstDays != 0 || firstCarried != 0))
        {
            first.RequestedDays -= firstDays;
            first.UsedDays      += firstDays;
            first.CarriedOverRequested -= firstCarried;
            first.CarriedOverUsed      += firstCarried;
            first.Save();
        }
        if (next is not null && nextDays != 0)
        {
            next.RequestedDays -= nextDays;
            next.UsedDays      += nextDays;
            next.Save();
        }

        r.BookedYear ??= firstYear;
        r.BookedCarriedDays ??= firstCarried;
        r.LastSyncedStatus = AbsenceStatus.Approved;
        r.ProcessedAt      = global::System.DateTime.Now;
    }

    /// <summary>
    /// @Release: vraća rezervirane ili odobrene dane zahtjeva u redove u kojima
    /// su knjiženi. Idempotentno ako zahtjev nije knjižen.
    /// </summary>
    public static void Release(AbsenceRequest r)
    {
        global::System.ArgumentNullException.ThrowIfNull(r);
        if (!IsBooked(r)) return;
        // TotalDays covers both rows. Booking.FirstYearDays takes off the next-year part.
        ReleaseCore(r, new Booking(r.Employee, r.EffectiveBookedYear, r.TotalDays, r.BookedDaysNextYear.GetValueOrDefault(), r.BookedCarriedDays));
    }

    /// <summary>
    /// @Release with the booking reconstructed from the value a field of the
    /// request had before it was changed.
    /// </summary>
    internal static void ReleaseBeforeEdit(AbsenceRequest r, string propertyName, object? oldValue)
    {
        if (!IsBooked(r)) return;
        var oldType = propertyName == nameof(AbsenceRequest.AbsenceType)
            ? oldValue as AbsenceType : r.AbsenceType;
        // If the old type was not vacation, nothing was booked on the rows.
        if (oldType?.Category != AbsenceCategory.Vacation) return; // only vacation has booked days

        // Each value comes from before the edit only for the field being changed. The booked year
        // falls back to the old start year only when no BookedYear is stored.
        var employee = propertyName == nameof(AbsenceRequest.Employee)
            ? oldValue as Employee : r.Employee;
        var year = propertyName == nameof(AbsenceRequest.StartDate) && oldValue is global::System.DateTime od
            ? od.Year : r.StartDate.Year;
        var total = propertyName == nameof(AbsenceRequest.TotalDays) && oldValue is int ot
            ? ot : r.TotalDays;
        ReleaseCore(r, new Booking(employee, r.BookedYear.GetValueOrDefault(year), total, r.BookedDaysNextYear.GetValueOrDefault(), r.BookedCarriedDays));
    }

    // ---------------------------------------------------------------

    /// <summary>
    /// Ulaz za promjenu statusa zahtjeva. Godišnji odmor (Vacation) ide kroz
    /// Reserve→Commit→Release; ostale vrste ažuriraju brojače jednog reda
    /// (SyncNonVacation).
    /// </summary>
    public static void OnStatusChanged(
        AbsenceRequest r, AbsenceStatus oldStatus, AbsenceStatus newStatus)
    {
        global::System.ArgumentNullException.ThrowIfNull(r);

        if (r.AbsenceType is null) return;

        if (r.AbsenceType.Category != AbsenceCategory.Vacation)
        {
            // Non-vacation flow: idempotent above LastSyncedStatus.
            SyncNonVacation(r, oldStatus, newStatus);
            return;
        }

        switch (newStatus)
        {
            case AbsenceStatus.Submitted:
                // Any earlier booking is released and the request is booked again.
                if (r.LastSyncedStatus == AbsenceStatus.Submitted) return;
                // Releasing first means a request that was already booked, such as an approved one
                // sent back, is not counted twice.
                Release(r); Reserve(r); break;

            case AbsenceStatus.Approved:
                if (r.LastSyncedStatus == AbsenceStatus.Approved) return;
                // An approval that never went through submission reserves first, so Commit finds
                // Submitted and has reserved days to move.
                if (r.LastSyncedStatus != AbsenceStatus.Submitted) Reserve(r);
                var storedSplit = AbsenceRequestSplitter.HasStoredBooking(r);
                if (storedSplit) AbsenceRequestSplitter.EnsureSplittable(r);
                Commit(r);
                // The split or the VacationYear is set only once Commit has actually marked the
                // request Approved.
                if (r.LastSyncedStatus == AbsenceStatus.Approved)
                {
                    if (storedSplit) AbsenceRequestSplitter.Split(r);
                    else SetVacationYearOfUnsplitRequest(r);
                }
                break;

            // Every status other than Submitted and Approved gives the days back. Release does
            // nothing when the request is not booked.
            default: // any other status — return the days
                Release(r); break;
        }
    }

    /// <summary>
    /// Sets VacationYear for requests without a stored booking: a request taken
    /// entirely from the booked row's new days belongs to that year; a request
    /// taken entirely from its carried-over days belongs to the previous year.
    /// Otherwise VacationYear is left unchanged.
    /// </summary>
    private static void SetVacationYearOfUnsplitRequest(AbsenceRequest r)
    {
        var carried = r.BookedCarriedDays.GetValueOrDefault();
        var days = r.DaysOnBookedYear;
        var next = r.BookedDaysNextYear.GetValueOrDefault();
        var ownerYear = r.EffectiveBookedYear;
        // Only a request lying wholly on new days or wholly on carried days of one row gets a
        // year. Mixed requests keep their VacationYear.
        if (next == 0 && carried == 0 && days > 0)
        {
            r.VacationYear = ownerYear;
        }
        else if (next == 0 && carried > 0 && carried == days)
        {
            r.VacationYear = ownerYear - 1;
        }
    }

    /// <summary>
    /// Updates the AbsenceBalance counters for non-vacation requests. Samo jedan red
    /// se ažurira, za godinu StartDate.Year.
    /// </summary>
    private static void SyncNonVacation(AbsenceRequest r, AbsenceStatus oldStatus, AbsenceStatus newStatus)
    {
        // Idempotentno prema LastSyncedStatus.
        if (r.LastSyncedStatus == newStatus) return;

        if (r.AbsenceType is null) return;

        var year = r.StartDate.Year;
        var row = r.Session.FindObject<AbsenceBalance>(
            CriteriaOperator.Parse("Employee = ? And Year = ?", r.Employee, year));
        // Without a row for the start year, the counters are not changed and LastSyncedStatus
        // stays as it was.
        if (row is null) return;

        var isVacation   = r.AbsenceType.Category == AbsenceCategory.Vacation;
        var isPaidLeave  = r.AbsenceType.Category == AbsenceCategory.PaidLeave;
        var isSickLeave  = r.AbsenceType.Category == AbsenceCategory.SickLeave;
        var isOtherCategory = r.AbsenceType.Category == AbsenceCategory.Other;

        // The last synced status's amount is taken off before the new one is added, so moving from
        // Submitted to Approved shifts TotalDays from requested to used. Sick leave has no
        // requested counter.
        if (r.LastSyncedStatus == AbsenceStatus.Submitted)
        {
            if (isVacation)   row.RequestedDays -= r.TotalDays;
            if (isPaidLeave)  row.PaidVacationDaysRequested -= r.TotalDays;
            if (isOtherCategory) row.OtherDaysRequested -= r.TotalDays;
        }
        else if (r.LastSyncedStatus == AbsenceStatus.Approved)
        {
            if (isVacation)   row.UsedDays -= r.TotalDays;
            if (isPaidLeave)  row.PaidVacationDaysUsed -= r.TotalDays;
            if (isSickLeave)  row.SickDaysUsed -= r.TotalDays;
            if (isOtherCategory) row.OtherDaysUsed -= r.TotalDays;
        }

        if (newStatus == AbsenceStatus.Submitted)
        {
            if (isVacation)   row.RequestedDays += r.TotalDays;
            if (isPaidLeave)  row.PaidVacationDaysRequested += r.TotalDays;
            if (isOtherCategory) row.OtherDaysRequested += r.TotalDays;
        }
        else if (newStatus == AbsenceStatus.Approved)
        {
            if (isVacation)   row.UsedDays += r.TotalDays;
            if (isPaidLeave)  row.PaidVacationDaysUsed += r.TotalDays;
            if (isSickLeave)  row.SickDaysUsed += r.TotalDays;
            if (isOtherCategory) row.OtherDaysUsed += r.TotalDays;
        }

        row.Save();
        r.LastSyncedStatus = newStatus;
        r.ProcessedAt = global::System.DateTime.Now;
    }

    private static bool IsBooked(AbsenceRequest r)
        => r.LastSyncedStatus == AbsenceStatus.Submitted || r.LastSyncedStatus == AbsenceStatus.Approved;

    /// <summary>
    /// Releases a booking from the row it was booked on. Days on a locked row are not given back to
    /// that row; they go to the next year's CarriedOver instead. Carried-over days whose deadline
    /// has passed stay spent. Each expiry is checked against today from TodayProvider.
    /// </summary>
    private static void ReleaseCore(AbsenceRequest r, Booking b)
    {
        var wasApproved = r.LastSyncedStatus == AbsenceStatus.Approved;
        var firstYear = b.Year;
        var firstTotal = b.FirstYearDays;
        var nextYear = b.Year + 1;
        var nextTotal = b.NextYearDays;
        var today = TodayProvider().Date;
        var firstRow = RequireRow(r.Session, b.Employee, firstYear, firstTotal);
        var nextRow = RequireRow(r.Session, b.Employee, nextYear, nextTotal);

        var firstCarried = 0;
        if (firstRow is not null && firstTotal != 0)
        {
            // When the request did not store its carried part, it is rebuilt from the row as
            // carried total minus what other requests hold. Example: CarriedOverUsed 5, UsedDays
            // 12, firstTotal 10 gives the other requests 2 days, so max(0, 5 - 2) = 3 carried days
            // belong to this request.
            firstCarried = b.CarriedDays
                ?? (wasApproved
                    ? global::System.Math.Max(0, firstRow.CarriedOverUsed - (firstRow.UsedDays - firstTotal))
                    : global::System.Math.Max(0, firstRow.CarriedOverRequested - (firstRow.RequestedDays - firstTotal)));
        }

        // Preneseni dani prvog reda kojima je rok istekao ostaju potrošeni
        // i ne vraćaju se u red.
        var firstExpiredCarried = firstCarried > 0 && CarriedOverExpired(b.Year, today)
            ? firstCarried
            : 0;

        // Dani zaključanih redova vraćaju se kao prijenos u sljedeću godinu,
        // osim ako bi taj prijenos već istekao.
        var firstRestore = firstRow is { IsLocked: true }
            ? firstTotal - firstExpiredCarried
            : 0;
        var firstCarriedRestoreExpired = 0;
        if (firstRestore > 0 && CarriedOverExpired(b.Year + 1, today))
        {
            firstCarriedRestoreExpired = firstRestore;
            firstRestore = 0;
        }

        var nextRestore = nextRow is { IsLocked: true } ? nextTotal : 0;
        var nextCarriedRestoreExpired = 0;
        // The next row's days would become carryover of Year+2, so the expiry check uses Year+2.
        if (nextRestore > 0 && CarriedOverExpired(b.Year + 2, today))
        {
            nextCarriedRestoreExpired = nextRestore;
            nextRestore = 0;
        }
        // Target rows for carryover are created only when there is something to restore.
        // RequireRow throws if a row for a nonzero amount cannot be found or created.
        var firstRestoreRow = firstRestore > 0
            ? RequireRow(r.Session, b.Employee, b.Year + 1, firstRestore, create: true)
            : null;
        var nextRestoreRow = nextRestore > 0
            ? RequireRow(r.Session, b.Employee, b.Year + 2, nextRestore, create: true)
            : null;

        // All counters are checked before any of them changes, so a mismatch throws with every row
        // untouched.
        if (firstRow is not null)
        {
            EnsureNotNegative(firstRow, wasApproved ? "UsedDays" : "RequestedDays",
                wasApproved ? firstRow.UsedDays : firstRow.RequestedDays, firstTotal);
            if (b.CarriedDays.HasValue)
                EnsureNotNegative(firstRow, wasApproved ? "CarriedOverUsed" : "CarriedOverRequested",
                    wasApproved ? firstRow.CarriedOverUsed : firstRow.CarriedOverRequested, b.CarriedDays.Value);
            EnsureNotNegative(firstRow, "CarriedOver", firstRow.CarriedOver, firstExpiredCarried);
        }
        if (nextRow is not null)
            EnsureNotNegative(nextRow, wasApproved ? "UsedDays" : "RequestedDays",
                wasApproved ? nextRow.UsedDays : nextRow.RequestedDays, nextTotal);

        if (firstRow is not null && firstTotal != 0)
        {
            if (wasApproved)
            {
                firstRow.UsedDays -= firstTotal;
                if (b.CarriedDays.HasValue)
                    firstRow.CarriedOverUsed -= b.CarriedDays.Value;
                else if (firstRow.CarriedOverUsed > firstRow.UsedDays)
                    firstRow.CarriedOverUsed = firstRow.UsedDays; // reconstruction when no CarriedDays
            }
            else
            {
                firstRow.RequestedDays -= firstTotal;
                if (b.CarriedDays.HasValue)
                    firstRow.CarriedOverRequested -= b.CarriedDays.Value;
                else if (firstRow.CarriedOverRequested > firstRow.RequestedDays)
                    firstRow.CarriedOverRequested = firstRow.RequestedDays; // reconstruction when no CarriedDays
            }
            if (firstExpiredCarried > 0)
                firstRow.CarriedOver -= firstExpiredCarried;
            firstRow.Save();
        }
        if (nextRow is not null && nextTotal != 0)
        {
            if (wasApproved) nextRow.UsedDays -= nextTotal;
            else nextRow.RequestedDays -= nextTotal;
            nextRow.Save();
        }

        if (firstRestoreRow is not null)
        {
            firstRestoreRow.CarriedOver += firstRestore;
            firstRestoreRow.Save();
        }
        if (nextRestoreRow is not null)
        {
            nextRestoreRow.CarriedOver += nextRestore;
            nextRestoreRow.Save();
        }
        if (firstExpiredCarried + firstCarriedRestoreExpired + nextCarriedRestoreExpired > 0)
        {
            Tracing.Tracer.LogText(
                $"Vacation days expired on release: employee {b.Employee?.Oid}, booked year {b.Year}, " +
                $"carried-over days expired on row {b.Year}: {firstExpiredCarried}, " +
                $"not carried over to {b.Year + 1}: {firstCarriedRestoreExpired}, not carried over to {b.Year + 2}: {nextCarriedRestoreExpired}, " +
                $"request {r.Oid}, date {today:yyyy-MM-dd}.");
        }

        // Clearing the booking fields and LastSyncedStatus makes IsBooked false, so a second
        // Release does nothing.
        r.BookedYear = null;
        r.BookedDaysNextYear = null;
        r.BookedCarriedDays = null;
        r.LastSyncedStatus = null;
        r.ProcessedAt      = global::System.DateTime.Now;
    }

    /// <summary>
    /// Učitava redove godina za raspon odsustva [početak-1..kraj+1].
    /// create=true stvara nedostajuće redove za godine unutar raspona.
    /// </summary>
    private static global::System.Collections.Generic.Dictionary<int, AbsenceBalance> LoadRows(
        DevExpress.Xpo.Session session,
        Employee? employee,
        global::System.DateTime start,
        global::System.DateTime end,
        bool create)
    {
        var rows = new global::System.Collections.Generic.Dictionary<int, AbsenceBalance>();
        if (employee is null
            || start == global::System.DateTime.MinValue
            || end == global::System.DateTime.MinValue
            || end < start)
        {
            return rows;
        }

        // One extra year on each side lets the allocator see the row before the range, for carried
        // days, and the row after, for next-year days. Rows are created only for years inside the
        // range.
        for (var year = start.Year - 1; year <= end.Year + 1; year++)
        {
            var ownerCanBeBooked = year >= start.Year && year <= end.Year;
            var row = create && ownerCanBeBooked
                ? GetOrCreateBalance(session, employee, year)
                : FindBalance(session, employee, year);
            if (row is not null) rows[year] = row;
        }
        return rows;
    }

    private static AllocationResult Allocate(
        global::System.Collections.Generic.List<global::System.DateTime> days,
        global::System.Collections.Generic.Dictionary<int, AbsenceBalance> rows)
    {
        // The allocator works on a copy of the remaining counts, so a preview or check changes no
        // row.
        var states = rows.Values
            .Select(b => new RowState(b.Year, b.CarriedOverRemaining, b.NewDaysRemaining, b.IsLocked))
            .ToList();
        return VacationAllocator.Allocate(days, states);
    }

    private static string ShortfallMessage(
        AllocationResult result,
        global::System.Collections.Generic.Dictionary<int, AbsenceBalance> rows,
        int fallbackYear)
    {
        // Without a year from the allocator, the message uses the request's start year.
        var year = result.ShortfallYear ?? fallbackYear;
        if (!rows.ContainsKey(year))
            return $"Nije pronađen saldo za {year}. godinu.";
        return $"Nedovoljno dana godišnjeg odmora za {year}. godinu. Nedostaje dana: {result.Shortfall}.";
    }

    private static AbsenceBalance? RequireRow(
        DevExpress.Xpo.Session session, Employee? employee, int year, int days,
        bool create = false)
    {
        // A row is created only for a nonzero amount. A zero amount with no row returns null
        // without error.
        var balance = create && days != 0
            ? GetOrCreateBalance(session, employee, year)
            : FindBalance(session, employee, year);
        if (balance is null && days != 0)
            throw new DevExpress.ExpressApp.UserFriendlyException(
                $"Nije pronađen saldo za {year}. godinu.");
        return balance;
    }

    private static void EnsureNotNegative(AbsenceBalance row, string counter, int current, int amount)
    {
        // Zero or negative amounts are never checked. Only a subtraction that would go below zero
        // throws.
        if (amount <= 0 || current >= amount)
            return;
        throw new UserFriendlyException(
            $"Saldo za {row.Year}. godinu nije usklađen ({counter}: {current}, potrebno: {amount}). "
            + "Promjena bi dovela do negativnog stanja. Molimo kontaktirajte HR.");
    }

    /// <summary>
    /// Date source for Release — by default today's date; it can be replaced,
    /// e.g. by tests, for deterministic behavior.
    /// </summary>
    public static global::System.Func<global::System.DateTime> TodayProvider { get; set; } = () => global::System.DateTime.Today;
    /// <summary>
    /// FirstYearDays example: TotalDays 8 with NextYearDays 3 puts 5 days on the first row.
    /// </summary>
    private sealed record Booking(Employee? Employee, int Year, int TotalDays, int NextYearDays, int? CarriedDays)
    {
        public int FirstYearDays => TotalDays - NextYearDays;
    }
}
