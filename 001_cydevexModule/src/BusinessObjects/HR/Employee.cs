/*
 * Defines the employee record as a persistent user: personal, address, contact, licence,
 * immigration and HR data, plus owned collections of contracts, balances, requests, comments and
 * discussion items. New instances are seeded in AfterConstruction with an active flag, a default
 * role and a current-year absence balance pro-rated from today's month. OnChanged keeps derived
 * text in step with its inputs: FullName from the name parts, UserName from Email, and the two
 * full-address strings and their city fields from the address parts and postal codes. Several
 * setters clear dependent fields when a flag or status changes, and only when the change is not
 * part of loading or saving. Changing EmploymentStart recomputes the current-year and next-year
 * absence entitlements through AbsenceBalanceService. UpdateImmigrationDates recomputes the visa
 * dates from the documents collection, but nothing in this class calls it, so the caller must
 * invoke it after documents change.
 */
using cydevex.Module.BusinessObjects.Accounting;
using cydevex.Module.BusinessObjects.CarPark;
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.HR.HSE;
using cydevex.Module.BusinessObjects.HR.Immigration;
using cydevex.Module.BusinessObjects.HR.Shifts;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Code.HR;
using cydevex.Module.Code.HR.Absence;
using cydevex.Module.BusinessObjects.Discuss;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl.PermissionPolicy;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace cydevex.Module.BusinessObjects.HR;

/// <summary>
/// FullName is the display text and is rebuilt by OnChanged. The row is stored in the
/// ApplicationUser table. In list views, rows are coloured by EmploymentEnd against today: blue
/// when it is in the future, red bold when it is today, and grey strikeout when it is past; rows
/// without an end date keep the default style. Detail views hide the second and third job titles
/// unless HasMultipleJobTitles is set, and hide and disable both manager fields for executive board
/// members.
/// </summary>
[DefaultProperty(nameof(FullName))]
[MapInheritance(MapInheritanceType.ParentTable)]
[DevExpress.ExpressApp.DC.XafDisplayName("Zaposlenik")]
[Appearance("Employee_Active_Future", AppearanceItemType = "ViewItem", TargetItems = "*", Criteria = "EmploymentEnd Is Not Null AND EmploymentEnd > LocalDateTimeToday()", FontColor = "Blue", Context = "ListView")]
[Appearance("Employee_Expired_Today", AppearanceItemType = "ViewItem", TargetItems = "*", Criteria = "EmploymentEnd Is Not Null AND IsSameDay(EmploymentEnd, LocalDateTimeToday())", FontColor = "Red", FontStyle = DevExpress.Drawing.DXFontStyle.Bold, Context = "ListView")]
[Appearance("Employee_Expired_Past", AppearanceItemType = "ViewItem", TargetItems = "*", Criteria = "EmploymentEnd Is Not Null AND EmploymentEnd < LocalDateTimeToday()", FontColor = "Gray", FontStyle = DevExpress.Drawing.DXFontStyle.Strikeout, Context = "ListView")]
[Appearance("HideSecondaryJobTitlesDetailViewEmployee", AppearanceItemType = "ViewItem", TargetItems = "JobTitle2, JobTitle3", Criteria = "HasMultipleJobTitles = False", Visibility = ViewItemVisibility.Hide, Context = "DetailView")]
[Appearance("DisableManagersForExecutiveBoardDetailViewEmployee", AppearanceItemType = "ViewItem", TargetItems = "Manager, Manager2", Criteria = "IsExecutiveBoard = True", Visibility = ViewItemVisibility.Hide, Enabled = false, Context = "DetailView")]
public class Employee : ApplicationUser
{
    /// <summary>
    /// Backing fields for the persistent properties. Write them only through the property setters,
    /// because a direct field write bypasses SetPropertyValue, so no change notification, OnChanged
    /// recalculation or setter side effect runs.
    /// </summary>
    private ShiftGroup? _shiftGroup;
    private string? _EmployeeId;
    private string? _FirstName;
    private string? _MiddleName;
    private string? _LastName;
    private Department? _Department;
    private bool _IsExecutiveBoard;
    private bool _HasMultipleJobTitles;
    private JobTitle? _JobTitle;
    private JobTitle? _JobTitle2;
    private JobTitle? _JobTitle3;
    private ContractType? _ContractType;
    private DateTime? _EmploymentStart;
    private DateTime? _EmploymentEnd;
    private string? _OIB;
    private DateTime? _DateOfBirth;
    private string? _PlaceOfBirth;
    private string? _NameOfFather;
    private string? _NameOfMother;
    private string? _MaidenName;
    private Gender _Gender;
    /// <summary>
    /// Derived field that OnChanged rebuilds from Address, the postal code, Place and City; it is
    /// never edited directly.
    /// </summary>
    private string _FullAddress;
    private string? _Address;
    private Country? _Country;
    private County? _County;
    private PostalCode? _PostalCode;
    private string? _Place;
    private string? _City;
    private Employee? _Manager;
    private Employee? _Manager2;
    private string? _VPNNumber;
    private string? _PhoneNumber;
    private string? _MobilePhoneNumber;
    private string? _Email;
    private string? _PrivatePhoneNumber;
    private string? _PrivateMobilePhoneNumber;
    private string? _PrivateEmail;
    private SpouseType _SpouseType;
    private string? _SpouseFullName;
    private string? _SpouseEmail;
    private string? _SpousePhoneNumber;
    private CostCenter? _CostCenter;
    private string? _Bank;
    private string? _IBAN;
    private bool _GDPRConsent;
    private bool _HasDriversLicense;
    private string? _DriversLicenseLimitsNotes;
    private DateTime? _DriversLicenceValidUntil;
    private bool _HasLicenseAM;
    private bool _HasLicenseA1;
    private bool _HasLicenseA2;
    private bool _HasLicenseA;
    private bool _HasLicenseB1;
    private bool _HasLicenseB;
    private bool _HasLicenseC1;
    private bool _HasLicenseC;
    private bool _HasLicenseD1;
    private bool _HasLicenseD;
    private bool _HasLicenseBE;
    private bool _HasLicenseC1E;
    private bool _HasLicenseCE;
    private bool _HasLicenseD1E;
    private bool _HasLicenseDE;
    private bool _HasLicenseF;
    private bool _HasLicenseG;
    private bool _HasLicenseH;
    private string? _TemporaryAddress;
    private Country? _TemporaryCountry;
    private County? _TemporaryCounty;
    private PostalCode? _TemporaryPostalCode;
    private string? _TemporaryPlace;
    private string? _TemporaryCity;
    /// <summary>
    /// Derived field for the temporary residence, rebuilt by OnChanged in the same way as
    /// _FullAddress.
    /// </summary>
    private string _TemporaryFullAddress;
    private string? _IdCardNumber;
    private DateTime? _IdCardValidUntil;
    private Country? _Citizenship;
    private ImmigrationStatus _ImmigrationStatus;
    private DateTime? _FirstVisaDate;
    private DateTime? _CurrentVisaValidUntil;

    /// <summary>
    /// XPO calls this constructor for both new and loaded objects, so first-time defaults belong in
    /// AfterConstruction and not here.
    /// </summary>
    public Employee(Session session)
        : base(session)
    {
    }

    #region Lifecycle

    /// <summary>
    /// Runs only for newly created employees, never when an existing one is loaded. It sets the
    /// defaults and creates the first absence balance in the same session, so that balance is saved
    /// or discarded together with the employee.
    /// </summary>
    public override void AfterConstruction()
    {
        base.AfterConstruction();

        // The backing field is already false, so SetPropertyValue reports no change and the setter
        // does not clear the secondary job titles.
        HasMultipleJobTitles = false;

        // Either settings object may be null, and every use below falls back to a fixed number or
        // skips the step.
        HR_Settings hrSettings = HR_Settings.GetInstance(Session);
        CYDEVEX_Settings cydevexSettings = CYDEVEX_Settings.GetInstance(Session);

        // Starting as NotRequired means the visa-date fields and the immigration documents list
        // are hidden until HR picks another status.
        ImmigrationStatus = ImmigrationStatus.NotRequired;

        IsActive = true;

        // The pro-rating counts the current month as a full month and uses today's date, not
        // EmploymentStart. Example with the 20-day fallback in September: monthsRemaining = 12 - 9
        // + 1 = 4, and 20 / 12.0 * 4 = 6.67, which rounds to 7. In January all 12 months count,
        // giving the full 20. Math.Round uses banker's rounding, so an exact .5 goes to the even
        // number: 25 days over 6 months gives 12.5, which becomes 12.
        int annualDays = hrSettings?.StandardVacationDaysOff ?? 20;
        int monthsRemaining = 12 - DateTime.Now.Month + 1;
        int proRatedDays = (int)Math.Round(annualDays / 12.0 * monthsRemaining);

        // The new employee has used and requested nothing yet, so Remaining equals the pro-rated
        // entitlement and nothing is carried over. Later EmploymentStart edits find this balance
        // by Employee and Year and rewrite its totals.
        AbsenceBalance absenceBalance = new AbsenceBalance(Session)
        {
            Employee = this,
            Year = DateTime.Now.Year,
            TotalEntitlement = proRatedDays,
            CarriedOver = 0,
            TotalInYear = proRatedDays,
            UsedDays = 0,
            RequestedDays = 0,
            Remaining = proRatedDays,
            SickDaysUsed = 0
        };

        // If HR settings are missing, the cap on paid vacation days falls back to 7.
        absenceBalance.MaxPaidVacationDays = hrSettings?.MaxPaidDaysOff ?? 7;
        absenceBalance.PaidVacationDaysUsed = 0;
        absenceBalance.OtherDaysRequested = 0;
        absenceBalance.OtherDaysUsed = 0;

        // The role is added only when the settings define one; otherwise the new employee starts
        // with whatever roles the base class gives.
        PermissionPolicyRole? defaultRole = cydevexSettings?.DefaultRole;
        if (defaultRole is not null)
        {
            Roles.Add(defaultRole);
        }
    }

    /// <summary>
    /// Central place for derived values. It runs after every SetPropertyValue that changes a value,
    /// including the nested changes it triggers itself, such as the City set from a postal code.
    /// </summary>
    protected override void OnChanged(string propertyName, object oldValue, object newValue)
    {
        base.OnChanged(propertyName, oldValue, newValue);
        // Returning while loading, saving or deleting means stored derived values such as FullName
        // and FullAddress are kept as read from the database and are not recomputed.
        if (oldValue == newValue || IsLoading || IsSaving || IsDeleted)
        {
            return;
        }

        // Joins the name parts that are not blank, each trimmed, with single spaces. Example:
        // FirstName " Ana ", MiddleName null and LastName "Horvat" give "Ana Horvat".
        if (propertyName is nameof(FirstName) or nameof(LastName) or nameof(MiddleName))
        {
            List<string> names = [FirstName, MiddleName, LastName];
            FullName = string.Join(" ", names.Where(p => !string.IsNullOrWhiteSpace(p)).Select(p => p.Trim()));
        }

        // Login follows the work email only while the email is non-blank; clearing Email leaves
        // the previous UserName in place.
        if (propertyName is nameof(Email) && !string.IsNullOrWhiteSpace(Email))
        {
            UserName = Email;
        }

        // The parts join in a fixed order: street, postal code, place, city. Blank parts are
        // dropped and later duplicates are removed without regard to case. Example: Address "X 1",
        // code "100", Place "Y" and City "y" give "X 1, 100, Y". Country and county never appear
        // in the result.
        if (propertyName is nameof(Address) or nameof(PostalCode) or nameof(City) or nameof(Place))
        {
            var parts = new List<string?> { Address, PostalCode?.Code, Place, City };
            var distinctParts = parts.Where(p => !string.IsNullOrWhiteSpace(p))
                                   .Select(p => p!.Trim())
                                   .Distinct(StringComparer.OrdinalIgnoreCase)
                                   .ToList();
            FullAddress = string.Join(", ", distinctParts);
        }

        // This runs after FullAddress is built, so the text first uses the old City. Setting City
        // then changes a property, which re-enters OnChanged through the address branch and
        // rebuilds FullAddress with the new city. If the city is unchanged, no second pass is
        // needed.
        if (propertyName is nameof(PostalCode) && PostalCode is not null)
        {
            City = PostalCode.City;
        }

        // Same rules as the permanent address, applied to the temporary-residence fields and
        // written to TemporaryFullAddress.
        if (propertyName is nameof(TemporaryAddress) or nameof(TemporaryPostalCode) or nameof(TemporaryCity) or nameof(TemporaryPlace))
        {
            var tempParts = new List<string?> { TemporaryAddress, TemporaryPostalCode?.Code, TemporaryPlace, TemporaryCity };
            var tempDistinctParts = tempParts.Where(p => !string.IsNullOrWhiteSpace(p))
                                              .Select(p => p!.Trim())
                                              .Distinct(StringComparer.OrdinalIgnoreCase)
                                              .ToList();
            TemporaryFullAddress = string.Join(", ", tempDistinctParts);
        }

        // Same two-pass behaviour as for the permanent postal code: setting TemporaryCity
        // re-enters OnChanged and rebuilds TemporaryFullAddress.
        if (propertyName is nameof(TemporaryPostalCode) && TemporaryPostalCode is not null)
        {
            TemporaryCity = TemporaryPostalCode.City;
        }
    }
    /// <summary>
    /// Called from the EmploymentStart setter. It rewrites the entitlement of the next-year and
    /// current-year balances from the start date. Only TotalEntitlement and TotalInYear are
    /// recomputed; CarriedOver is read, and the used, requested and remaining counts are left as
    /// they are.
    /// </summary>
    private void UpdateCurrentYearBalance()
    {
        // If the start date is cleared, both balances keep their current values.
        if (!EmploymentStart.HasValue)
        {
            return;
        }

        int currentYear = DateTime.Now.Year;
        DateTime startDate = EmploymentStart.Value;



        // This runs before the current-year lookup and its early return, so a next-year balance
        // can still be created or adjusted when no current-year balance exists.
        UpdateNextYearBalance(currentYear + 1, startDate);


        // Like the next-year lookup, this one includes objects created in this session but not
        // yet saved.
        AbsenceBalance? currentBalance = Session.FindObject<AbsenceBalance>(
            PersistentCriteriaEvaluationBehavior.InTransaction,
            CriteriaOperator.Parse("Employee = ? AND Year = ?", this, currentYear));

        // If no current-year balance exists, none is created here. Only an existing or
        // already-staged one is adjusted.
        if (currentBalance == null)
        {
            return;
        }

        // The annual figure falls back to 20 days when no HR settings exist. ProRatedEntitlement
        // turns it into this year's share for the given start date.
        HR_Settings hrSettings = HR_Settings.GetInstance(Session);
        int newEntitlement = AbsenceBalanceService.ProRatedEntitlement(
            hrSettings?.StandardVacationDaysOff ?? 20,
            startDate,
            currentYear);

        currentBalance.TotalEntitlement = newEntitlement;
        // Carried-over days are added on top of the recomputed entitlement. Example: an
        // entitlement of 15 with 3 carried over gives TotalInYear 18.
        currentBalance.TotalInYear = currentBalance.TotalEntitlement + currentBalance.CarriedOver;
    }

    /// <summary>
    /// With the current year as Y, this handles the Y+1 balance. If no balance exists, one is
    /// created only when employment starts in Y+1. If a balance exists and was already saved, it is
    /// left alone. Only a balance created in this session and not yet saved gets its totals
    /// recomputed.
    /// </summary>
    private void UpdateNextYearBalance(int nextYear, DateTime startDate)
    {
        // InTransaction also finds balances that are new in this session and not yet committed,
        // which the IsNewObject check below relies on.
        AbsenceBalance? nextBalance = Session.FindObject<AbsenceBalance>(
                                            PersistentCriteriaEvaluationBehavior.InTransaction,
                                            CriteriaOperator.Parse("Employee = ? AND Year = ?", this, nextYear));

        if (nextBalance == null)
        {
            // A start date in any other year creates nothing here. GetOrCreateBalance is given the
            // current time, not the start date.
            if (startDate.Year == nextYear)
            {
                AbsenceBalanceService.GetOrCreateBalance(Session, this, nextYear, DateTime.Now);
            }
            return;
        }

        // Stored balances for next year are never rewritten by a start-date change.
        if (!Session.IsNewObject(nextBalance))
        {
            return;
        }

        HR_Settings hrSettings = HR_Settings.GetInstance(Session);
        int standardDays = hrSettings?.StandardVacationDaysOff ?? 20;

        // TotalInYear is rebuilt the same way as for the current year: the new entitlement plus
        // CarriedOver.
        nextBalance.TotalEntitlement = AbsenceBalanceService.ProRatedEntitlement(standardDays, startDate, nextYear);
        nextBalance.TotalInYear = nextBalance.TotalEntitlement + nextBalance.CarriedOver;
    }

    #endregion

    #region Properties

    [XafDisplayName("Smjenska grupa")]
    public ShiftGroup? ShiftGroup
    {
        get => _shiftGroup;
        set => SetPropertyValue(nameof(ShiftGroup), ref _shiftGroup, value);
    }

    /// <summary>
    /// Hidden end of the HR_Settings association for the employees on its Bcc list.
    /// </summary>
    [Association("HRSettings-BccEmployees")]
    [Browsable(false)]
    public XPCollection<HR_Settings> LinkedHRSettings => GetCollection<HR_Settings>(nameof(LinkedHRSettings));

    /// <summary>
    /// The alias is what criteria and queries see: employees with subordinates or on the executive
    /// board. The in-memory getter also counts role membership, so a role-only manager reads true
    /// from the property but does not match a criteria filter on IsManager. Only the Manager
    /// association feeds Subordinates; Manager2 does not count.
    /// </summary>
    [PersistentAlias("[Subordinates][].Count() > 0 OR IsExecutiveBoard = True")]
    [XafDisplayName("Je li voditelj / uprava")]
    [VisibleInListView(false)]
    [VisibleInDetailView(false)]
    [VisibleInLookupListView(false)]
    public bool IsManager
    {
        get
        {
            // Subordinates is the inverse of Manager, so an employee is a manager here only when
            // someone has them as Manager.
            bool hasSubordinates = Subordinates != null && Subordinates.Count > 0;
            // Check if user has manager or admin role from their assigned roles
            bool hasManagerRole = Roles != null && Roles.Any(r =>
                r.Name.Equals("voditelj", StringComparison.OrdinalIgnoreCase) ||
                r.Name.Equals("hr", StringComparison.OrdinalIgnoreCase) ||
                r.IsAdministrative);
            return IsExecutiveBoard || hasSubordinates || hasManagerRole;
        }
    }

    /// <summary>
    /// Public and not called anywhere in this class, so the caller must invoke it after documents
    /// or the status change. FirstVisaDate becomes the earliest ValidFrom over all documents not
    /// deleted, whatever their status. CurrentVisaValidUntil becomes the latest ValidUntil over
    /// Active documents only. Example: an expired permit from an earlier year and an active one
    /// ending later give FirstVisaDate from the expired one and CurrentVisaValidUntil from the
    /// active one.
    /// </summary>
    public void UpdateImmigrationDates()
    {
        // It does nothing while the object is loading or deleted. Unlike the setters, it still
        // runs while saving.
        if (IsLoading || IsDeleted) return;

        // These two statuses clear both dates, matching what the ImmigrationStatus setter does.
        if (ImmigrationStatus == ImmigrationStatus.NotRequired || ImmigrationStatus == ImmigrationStatus.EUCitizen)
        {
            FirstVisaDate = null;     
            CurrentVisaValidUntil = null;
            return;
        }

        // Documents marked deleted in this session can still be in the collection, so they are
        // filtered out before any date is derived.
        List<EmployeeImmigrationDocument> activeDocs = [.. ImmigrationDocuments.Where(d => !d.IsDeleted)];

        // With no documents left, both dates are cleared and not kept from before.
        if (activeDocs.Count == 0)
        {
            FirstVisaDate = null;
            CurrentVisaValidUntil = null;
            return;
        }

        // Documents without ValidFrom are ignored. If none has one, FirstVisaDate becomes null
        // even though documents exist.
        EmployeeImmigrationDocument? firstDoc = activeDocs
            .Where(d => d.ValidFrom is not null)
            .OrderBy(d => d.ValidFrom)
            .FirstOrDefault();
        FirstVisaDate = firstDoc?.ValidFrom;

        // A non-Active document never supplies the current expiry, even if its ValidUntil is
        // later. With no Active dated document, the field becomes null.
        EmployeeImmigrationDocument? currentDoc = activeDocs
            .Where(d => d.Status == ImmigrationDocumentStatus.Active && d.ValidUntil is not null)
            .OrderByDescending(d => d.ValidUntil)
            .FirstOrDefault();
        CurrentVisaValidUntil = currentDoc?.ValidUntil;
    }
    #endregion

    #region Employee data

    [XafDisplayName("Oznaka zaposlenika")]
    public string? EmployeeId { get => _EmployeeId; set => SetPropertyValue(nameof(EmployeeId), ref _EmployeeId, value); }

    /// <summary>
    /// Delayed loading: the image bytes are fetched only when Photo is first read, not with the
    /// rest of the employee.
    /// </summary>
    [XafDisplayName("Slika")]
    [ToolTip("Fotografija zaposlenika.")]
    [ImageEditor]
    [DelayedAttribute(true)]
    public byte[]? Photo { get => GetDelayedPropertyValue<byte[]?>(); set => SetDelayedPropertyValue<byte[]?>(value); }

    /// <summary>
    /// ImmediatePostData sends each edit to the object at once, so OnChanged refreshes FullName
    /// while the user types the name parts. FirstName and LastName are required on save; MiddleName
    /// is optional.
    /// </summary>
    [XafDisplayName("Ime")]
    [ToolTip("Ime zaposlenika.")]
    [RuleRequiredField(DefaultContexts.Save)]
    [ImmediatePostData]
    [Index(1)]
    public string? FirstName { get => _FirstName; set => SetPropertyValue(nameof(FirstName), ref _FirstName, value); }

    [XafDisplayName("Srednje ime")]
    [ToolTip("Srednje ime zaposlenika.")]
    [Index(2)]
    [ImmediatePostData]
    public string? MiddleName { get => _MiddleName; set => SetPropertyValue(nameof(MiddleName), ref _MiddleName, value); }

    [XafDisplayName("Prezime")]
    [ToolTip("Prezime zaposlenika.")]
    [RuleRequiredField(DefaultContexts.Save)]
    [ImmediatePostData]
    [Index(3)]
    public string? LastName { get => _LastName; set => SetPropertyValue(nameof(LastName), ref _LastName, value); }

    /// <summary>
    /// Only active departments are offered in the lookup. Rule and filter apply in the UI; existing
    /// links to inactive departments stay.
    /// </summary>
    [XafDisplayName("Odjel")]
    [ToolTip("Odjel na kojem zaposlenik radi.")]
    [RuleRequiredField(DefaultContexts.Save)]
    [DataSourceCriteria("IsActive = true")]
    [Index(4)]
    public Department? Department { get => _Department; set => SetPropertyValue(nameof(Department), ref _Department, value); }

    /// <summary>
    /// Executive board members have no managers. The class-level appearance hides both manager
    /// fields, and this setter clears them.
    /// </summary>
    [XafDisplayName("Član uprave")]
    [ToolTip("Označite ako je zaposlenik član uprave.")]
    [ImmediatePostData]
    public bool IsExecutiveBoard
    {
        get => _IsExecutiveBoard;
        set
        {
            // Managers are cleared only by a real change to true, not while loading or saving.
            // Setting the flag back to false does not restore the earlier managers.
            if (SetPropertyValue(nameof(IsExecutiveBoard), ref _IsExecutiveBoard, value) && !IsLoading && !IsSaving)
            {
                if (value == true)
                {
                    Manager = null;
                    Manager2 = null;
                }
            }
        }
    }

    /// <summary>
    /// Turning the flag off clears both secondary titles, so a hidden field never keeps an old
    /// value. Turning it back on leaves them empty.
    /// </summary>
    [XafDisplayName("Ima više pozicija")]
    [ToolTip("Označite ako zaposlenik ima više pozicija.")]
    [ImmediatePostData]
    public bool HasMultipleJobTitles
    {
        get => _HasMultipleJobTitles;
        set
        {
            if (SetPropertyValue(nameof(HasMultipleJobTitles), ref _HasMultipleJobTitles, value) && !IsLoading && !IsSaving)
            {
                if (value == false)
                {
                    JobTitle2 = null;
                    JobTitle3 = null;
                }
            }
        }
    }
    [XafDisplayName("Pozicija")]
    [ToolTip("Pozicija zaposlenika.")]
    [RuleRequiredField(DefaultContexts.Save)]
    [DataSourceCriteria("IsActive = true")]
    [Index(5)]
    public JobTitle? JobTitle { get => _JobTitle; set => SetPropertyValue(nameof(JobTitle), ref _JobTitle, value); }

    [XafDisplayName("Pozicija 2")]
    [ToolTip("Druga pozicija zaposlenika.")]
    [DataSourceCriteria("IsActive = true")]
    [ImmediatePostData]
    [Index(6)]
    public JobTitle? JobTitle2 { get => _JobTitle2; set => SetPropertyValue(nameof(JobTitle2), ref _JobTitle2, value); }

    /// <summary>
    /// Besides the class-level rule, the third title is also hidden while the second is empty.
    /// </summary>
    [XafDisplayName("Pozicija 3")]
    [ToolTip("Treća pozicija zaposlenika.")]
    [DataSourceCriteria("IsActive = true")]
    [Appearance("HideJobTitle3", Criteria = nameof(JobTitle2) + " Is Null", Visibility = ViewItemVisibility.Hide)]
    [Index(7)]
    public JobTitle? JobTitle3 { get => _JobTitle3; set => SetPropertyValue(nameof(JobTitle3), ref _JobTitle3, value); }

    [XafDisplayName("Vrsta ugovora")]
    [ToolTip("Vrsta ugovora o radu zaposlenika.")]
    [RuleRequiredField(DefaultContexts.Save)]
    [Index(6)]
    public ContractType? ContractType { get => _ContractType; set => SetPropertyValue(nameof(ContractType), ref _ContractType, value); }


    /// <summary>
    /// The new start date is fed into the absence balances. Clearing it, or choosing a date in the
    /// current calendar month and year, skips the recalculation. The balance AfterConstruction
    /// pro-rated from this month then stays as it is. Any other month, past or future, calls
    /// UpdateCurrentYearBalance.
    /// </summary>
    [XafDisplayName("Početak radnog odnosa")]
    [ToolTip("Datum početka radnog odnosa zaposlenika.")]
    [RuleRequiredField(DefaultContexts.Save)]
    [ImmediatePostData]
    public DateTime? EmploymentStart
    {
        get => _EmploymentStart;
        set
        {
            if (SetPropertyValue(nameof(EmploymentStart), ref _EmploymentStart, value) && !IsLoading && !IsSaving)
            {
                if (value.HasValue && (value.Value.Month != DateTime.Now.Month || value.Value.Year != DateTime.Now.Year))
                {
                    UpdateCurrentYearBalance();
                }
            }
        }
    }

    /// <summary>
    /// The class-level list-view colouring reads this value against today. No other logic in this
    /// class reacts to it.
    /// </summary>
    [XafDisplayName("Kraj radnog odnosa")]
    [ToolTip("Datum kraja radnog odnosa zaposlenika.")]
    public DateTime? EmploymentEnd { get => _EmploymentEnd; set => SetPropertyValue(nameof(EmploymentEnd), ref _EmploymentEnd, value); }

    [XafDisplayName("OIB")]
    [ToolTip("OIB zaposlenika")]
    [RuleRequiredField(DefaultContexts.Save)]
    public string? OIB { get => _OIB; set => SetPropertyValue(nameof(OIB), ref _OIB, value); }

    /// <summary>
    /// The column is declared VARCHAR(255), and values pass through EncryptedValueConverter. The
    /// stored form is that converter's output, not a native date column.
    /// </summary>
    [XafDisplayName("Datum rođenja")]
    [ToolTip("Datum rođenja zaposlenika.")]
    [DbType("VARCHAR(255)")]
    [ValueConverter(typeof(EncryptedValueConverter<DateTime?>))]
    public DateTime? DateOfBirth { get => _DateOfBirth; set => SetPropertyValue(nameof(DateOfBirth), ref _DateOfBirth, value); }

    [XafDisplayName("Mjesto rođenja")]
    [ToolTip("Mjesto rođenja zaposlenika.")]
    public string? PlaceOfBirth { get => _PlaceOfBirth; set => SetPropertyValue(nameof(PlaceOfBirth), ref _PlaceOfBirth, value); }

    [XafDisplayName("Ime oca")]
    [ToolTip("Ime oca zaposlenika.")]
    public string? NameOfFather { get => _NameOfFather; set => SetPropertyValue(nameof(NameOfFather), ref _NameOfFather, value); }

    [XafDisplayName("Ime majke")]
    [ToolTip("Ime majke zaposlenika.")]
    public string? NameOfMother { get => _NameOfMother; set => SetPropertyValue(nameof(NameOfMother), ref _NameOfMother, value); }

    [XafDisplayName("Djevojačko prezime")]
    [ToolTip("Djevojačko prezime zaposlenice.")]
    public string? MaidenName { get => _MaidenName; set => SetPropertyValue(nameof(MaidenName), ref _MaidenName, value); }

    [XafDisplayName("Spol")]
    [ToolTip("Spol zaposlenika.")]
    public Gender Gender { get => _Gender; set => SetPropertyValue(nameof(Gender), ref _Gender, value); }

    /// <summary>
    /// Hidden and kept up to date by OnChanged. A value written here by hand is replaced the next
    /// time any address part or the postal code changes.
    /// </summary>
    [XafDisplayName("Puna adresa")]
    [Browsable(false)]
    [Size(500)]
    public string FullAddress { get => _FullAddress; set => SetPropertyValue(nameof(FullAddress), ref _FullAddress, value); }

    [XafDisplayName("Adresa")]
    [ToolTip("Adresa zaposlenika.")]
    public string? Address { get => _Address; set => SetPropertyValue(nameof(Address), ref _Address, value); }

    /// <summary>
    /// Country, county and postal code form a cascade. The county lookup lists Country.Counties,
    /// and the postal code lookup lists County.PostalCodes. ImmediatePostData refreshes each
    /// narrower list as soon as the wider choice changes.
    /// </summary>
    [RuleRequiredField]
    [ImmediatePostData]
    [XafDisplayName("Država")]
    public Country? Country { get => _Country; set => SetPropertyValue(nameof(Country), ref _Country, value); }
    [RuleRequiredField]
    [DataSourceProperty("Country." + nameof(Country.Counties))]
    [XafDisplayName("Županija")]
    [ToolTip("Županija.")]
    [ImmediatePostData]
    public County? County { get => _County; set => SetPropertyValue(nameof(County), ref _County, value); }

    /// <summary>
    /// Choosing a postal code also copies its city into City through OnChanged, which overwrites
    /// any city typed earlier.
    /// </summary>
    [XafDisplayName("Poštanski broj")]
    [ToolTip("Poštanski broj zaposlenika.")]
    [DataSourceProperty("County." + nameof(CRM.County.PostalCodes))]
    [ImmediatePostData]
    [RuleRequiredField]
    public PostalCode? PostalCode { get => _PostalCode; set => SetPropertyValue(nameof(PostalCode), ref _PostalCode, value); }

    [XafDisplayName("Naselje")]
    [ToolTip("Naselje zaposlenika.")]
    [Size(255)]
    public string? Place { get => _Place; set => SetPropertyValue(nameof(Place), ref _Place, value); }

    /// <summary>
    /// Overwritten whenever a non-null PostalCode is chosen. It can be edited freely afterwards
    /// until the postal code changes again.
    /// </summary>
    [XafDisplayName("Grad")]
    [ToolTip("Grad zaposlenika.")]
    public string? City { get => _City; set => SetPropertyValue(nameof(City), ref _City, value); }

    /// <summary>
    /// Only this field is on the Manager-Subordinates association. Setting it adds this employee to
    /// the chosen manager's Subordinates, which drives that manager's IsManager.
    /// </summary>
    [XafDisplayName("Voditelj")]
    [ToolTip("Voditelj kojem zaposlenik izravno podliježe.")]
    [Association("Manager-Subordinates")]
    [ImmediatePostData]
    public Employee? Manager { get => _Manager; set => SetPropertyValue(nameof(Manager), ref _Manager, value); }

    /// <summary>
    /// A plain reference outside any association, hidden while Manager is empty. It does not appear
    /// in anyone's Subordinates and does not make anyone a manager.
    /// </summary>
    [XafDisplayName("Voditelj 2")]
    [ToolTip("Drugi voditelj kojem zaposlenik izravno podliježe.")]
    [Appearance("HideManager2", Criteria = nameof(Manager) + " Is Null", Visibility = ViewItemVisibility.Hide)]
    public Employee? Manager2 { get => _Manager2; set => SetPropertyValue(nameof(Manager2), ref _Manager2, value); }

    [XafDisplayName("VPN Broj")]
    [ToolTip("VPN broj zaposlenika.")]
    public string? VPNNumber { get => _VPNNumber; set => SetPropertyValue(nameof(VPNNumber), ref _VPNNumber, value); }

    [XafDisplayName("Telefon")]
    [ToolTip("Telefon zaposlenika.")]
    public string? PhoneNumber { get => _PhoneNumber; set => SetPropertyValue(nameof(PhoneNumber), ref _PhoneNumber, value); }

    [XafDisplayName("Mobilni telefon")]
    [ToolTip("Mobilni telefon zaposlenika.")]
    public string? MobilePhoneNumber { get => _MobilePhoneNumber; set => SetPropertyValue(nameof(MobilePhoneNumber), ref _MobilePhoneNumber, value); }

    /// <summary>
    /// A non-blank value also becomes UserName through OnChanged.
    /// </summary>
    [XafDisplayName("Email")]
    [ToolTip("Email zaposlenika.")]
    public string? Email { get => _Email; set => SetPropertyValue(nameof(Email), ref _Email, value); }

    [XafDisplayName("Privatni telefon")]
    [ToolTip("Privatni telefon zaposlenika.")]
    public string? PrivatePhoneNumber { get => _PrivatePhoneNumber; set => SetPropertyValue(nameof(PrivatePhoneNumber), ref _PrivatePhoneNumber, value); }

    [XafDisplayName("Privatni mobilni telefon")]
    [ToolTip("Privatni mobilni telefon zaposlenika.")]
    public string? PrivateMobilePhoneNumber { get => _PrivateMobilePhoneNumber; set => SetPropertyValue(nameof(PrivateMobilePhoneNumber), ref _PrivateMobilePhoneNumber, value); }

    [XafDisplayName("Privatni email")]
    [ToolTip("Privatni email zaposlenika.")]
    public string? PrivateEmail { get => _PrivateEmail; set => SetPropertyValue(nameof(PrivateEmail), ref _PrivateEmail, value); }

    [XafDisplayName("Vrsta bračnog statusa")]
    [ToolTip("Odaberite vrstu bračnog statusa zaposlenika.")]
    public SpouseType SpouseType { get => _SpouseType; set => SetPropertyValue(nameof(SpouseType), ref _SpouseType, value); }

    [XafDisplayName("Puno ime supružnika")]
    [ToolTip("Puno ime supružnika zaposlenika.")]
    public string? SpouseFullName { get => _SpouseFullName; set => SetPropertyValue(nameof(SpouseFullName), ref _SpouseFullName, value); }

    [XafDisplayName("Email supružnika")]
    [ToolTip("Email supružnika zaposlenika.")]
    public string? SpouseEmail { get => _SpouseEmail; set => SetPropertyValue(nameof(SpouseEmail), ref _SpouseEmail, value); }

    [XafDisplayName("Telefon supružnika")]
    [ToolTip("Telefon supružnika zaposlenika.")]
    public string? SpousePhoneNumber { get => _SpousePhoneNumber; set => SetPropertyValue(nameof(SpousePhoneNumber), ref _SpousePhoneNumber, value); }

    [XafDisplayName("Troškovni centar")]
    [ToolTip("Troškovni centar kojem zaposlenik pripada.")]
    public CostCenter? CostCenter { get => _CostCenter; set => SetPropertyValue(nameof(CostCenter), ref _CostCenter, value); }

    [XafDisplayName("Banka")]
    [ToolTip("Banka u kojoj zaposlenik ima račun.")]
    public string? Bank { get => _Bank; set => SetPropertyValue(nameof(Bank), ref _Bank, value); }

    [XafDisplayName("IBAN")]
    [ToolTip("IBAN broj računa zaposlenika.")]
    public string? IBAN { get => _IBAN; set => SetPropertyValue(nameof(IBAN), ref _IBAN, value); }

    [XafDisplayName("GDPR suglasnost")]
    [ToolTip("Označite ako je zaposlenik dao suglasnost za obradu osobnih podataka u skladu s GDPR-om.")]
    public bool GDPRConsent { get => _GDPRConsent; set => SetPropertyValue(nameof(GDPRConsent), ref _GDPRConsent, value); }

    /// <summary>
    /// This flag and the category flags below are independent. Nothing here sets or checks one from
    /// the others.
    /// </summary>
    [XafDisplayName("Ima li vozačku dozvolu")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu.")]
    public bool HasDriversLicense { get => _HasDriversLicense; set => SetPropertyValue(nameof(HasDriversLicense), ref _HasDriversLicense, value); }

    [Size(2000)]
    [XafDisplayName("Limiti i napomene za vozačku dozvolu")]
    public string? DriversLicenseLimitsNotes { get => _DriversLicenseLimitsNotes; set => SetPropertyValue(nameof(DriversLicenseLimitsNotes), ref _DriversLicenseLimitsNotes, value); }

    [XafDisplayName("Vozačka dozvola vrijedi do")]
    public DateTime? DriversLicenceValidUntil { get => _DriversLicenceValidUntil; set => SetPropertyValue(nameof(DriversLicenceValidUntil), ref _DriversLicenceValidUntil, value); }

    /// <summary>
    /// Each category is a separate yes/no flag with no dependencies among them.
    /// </summary>
    [XafDisplayName("AM")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije AM.")]
    public bool HasLicenseAM { get => _HasLicenseAM; set => SetPropertyValue(nameof(HasLicenseAM), ref _HasLicenseAM, value); }

    [XafDisplayName("A1")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije A1.")]
    public bool HasLicenseA1 { get => _HasLicenseA1; set => SetPropertyValue(nameof(HasLicenseA1), ref _HasLicenseA1, value); }

    [XafDisplayName("A2")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije A2.")]
    public bool HasLicenseA2 { get => _HasLicenseA2; set => SetPropertyValue(nameof(HasLicenseA2), ref _HasLicenseA2, value); }

    [XafDisplayName("A")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije A.")]
    public bool HasLicenseA { get => _HasLicenseA; set => SetPropertyValue(nameof(HasLicenseA), ref _HasLicenseA, value); }

    [XafDisplayName("B1")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije B1.")]
    public bool HasLicenseB1 { get => _HasLicenseB1; set => SetPropertyValue(nameof(HasLicenseB1), ref _HasLicenseB1, value); }

    [XafDisplayName("B")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije B.")]
    public bool HasLicenseB { get => _HasLicenseB; set => SetPropertyValue(nameof(HasLicenseB), ref _HasLicenseB, value); }

    [XafDisplayName("C1")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije C1.")]
    public bool HasLicenseC1 { get => _HasLicenseC1; set => SetPropertyValue(nameof(HasLicenseC1), ref _HasLicenseC1, value); }

    [XafDisplayName("C")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije C.")]
    public bool HasLicenseC { get => _HasLicenseC; set => SetPropertyValue(nameof(HasLicenseC), ref _HasLicenseC, value); }

    [XafDisplayName("D1")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije D1.")]
    public bool HasLicenseD1 { get => _HasLicenseD1; set => SetPropertyValue(nameof(HasLicenseD1), ref _HasLicenseD1, value); }

    [XafDisplayName("D")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije D.")]
    public bool HasLicenseD { get => _HasLicenseD; set => SetPropertyValue(nameof(HasLicenseD), ref _HasLicenseD, value); }

    [XafDisplayName("BE")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije BE.")]
    public bool HasLicenseBE { get => _HasLicenseBE; set => SetPropertyValue(nameof(HasLicenseBE), ref _HasLicenseBE, value); }

    [XafDisplayName("C1E")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije C1E.")]
    public bool HasLicenseC1E { get => _HasLicenseC1E; set => SetPropertyValue(nameof(HasLicenseC1E), ref _HasLicenseC1E, value); }

    [XafDisplayName("CE")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije CE.")]
    public bool HasLicenseCE { get => _HasLicenseCE; set => SetPropertyValue(nameof(HasLicenseCE), ref _HasLicenseCE, value); }

    [XafDisplayName("D1E")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije D1E.")]
    public bool HasLicenseD1E { get => _HasLicenseD1E; set => SetPropertyValue(nameof(HasLicenseD1E), ref _HasLicenseD1E, value); }

    [XafDisplayName("DE")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije DE.")]
    public bool HasLicenseDE { get => _HasLicenseDE; set => SetPropertyValue(nameof(HasLicenseDE), ref _HasLicenseDE, value); }

    [XafDisplayName("F")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije F.")]
    public bool HasLicenseF { get => _HasLicenseF; set => SetPropertyValue(nameof(HasLicenseF), ref _HasLicenseF, value); }

    [XafDisplayName("G")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije G.")]
    public bool HasLicenseG { get => _HasLicenseG; set => SetPropertyValue(nameof(HasLicenseG), ref _HasLicenseG, value); }

    [XafDisplayName("H")]
    [ToolTip("Označite ako zaposlenik ima vozačku dozvolu kategorije H.")]
    public bool HasLicenseH { get => _HasLicenseH; set => SetPropertyValue(nameof(HasLicenseH), ref _HasLicenseH, value); }

    /// <summary>
    /// The temporary residence mirrors the permanent address, but none of its fields is required on
    /// save. Its full address and city are derived the same way in OnChanged.
    /// </summary>
    [XafDisplayName("Boravište - Adresa")]
    [ToolTip("Adresa boravišta zaposlenika.")]
    public string? TemporaryAddress { get => _TemporaryAddress; set => SetPropertyValue(nameof(TemporaryAddress), ref _TemporaryAddress, value); }

    [XafDisplayName("Boravište - Država")]
    [ImmediatePostData]
    public Country? TemporaryCountry { get => _TemporaryCountry; set => SetPropertyValue(nameof(TemporaryCountry), ref _TemporaryCountry, value); }

    /// <summary>
    /// The county lookup is limited to counties of TemporaryCountry, and the postal code lookup
    /// below to the chosen county's postal codes.
    /// </summary>
    [XafDisplayName("Boravište - Županija")]
    [DataSourceProperty("TemporaryCountry." + nameof(CRM.Country.Counties))]
    [ImmediatePostData]
    public County? TemporaryCounty { get => _TemporaryCounty; set => SetPropertyValue(nameof(TemporaryCounty), ref _TemporaryCounty, value); }

    /// <summary>
    /// Choosing a temporary postal code fills TemporaryCity through OnChanged.
    /// </summary>
    [XafDisplayName("Boravište - Poštanski broj")]
    [DataSourceProperty("TemporaryCounty." + nameof(CRM.County.PostalCodes))]
    [ImmediatePostData]
    public PostalCode? TemporaryPostalCode { get => _TemporaryPostalCode; set => SetPropertyValue(nameof(TemporaryPostalCode), ref _TemporaryPostalCode, value); }

    [XafDisplayName("Boravište - Naselje")]
    [Size(255)]
    public string? TemporaryPlace { get => _TemporaryPlace; set => SetPropertyValue(nameof(TemporaryPlace), ref _TemporaryPlace, value); }

    [XafDisplayName("Boravište - Grad")]
    public string? TemporaryCity { get => _TemporaryCity; set => SetPropertyValue(nameof(TemporaryCity), ref _TemporaryCity, value); }

    /// <summary>
    /// Hidden and derived; manual values are replaced the next time a temporary address part
    /// changes.
    /// </summary>
    [XafDisplayName("Boravište - Puna adresa")]
    [Browsable(false)]
    [Size(500)]
    public string TemporaryFullAddress { get => _TemporaryFullAddress; set => SetPropertyValue(nameof(TemporaryFullAddress), ref _TemporaryFullAddress, value); }

    /// <summary>
    /// The stored value is stored in a VARCHAR(255) column through EncryptedValueConverter, as with
    /// DateOfBirth.
    /// </summary>
    [XafDisplayName("Broj osobne iskaznice")]
    [ToolTip("Broj osobne iskaznice zaposlenika.")]
    [DbType("VARCHAR(255)")]
    [ValueConverter(typeof(EncryptedValueConverter<string?>))]
    public string? IdCardNumber { get => _IdCardNumber; set => SetPropertyValue(nameof(IdCardNumber), ref _IdCardNumber, value); }

    [XafDisplayName("Osobna iskaznica vrijedi do")]
    public DateTime? IdCardValidUntil { get => _IdCardValidUntil; set => SetPropertyValue(nameof(IdCardValidUntil), ref _IdCardValidUntil, value); }

    [XafDisplayName("Državljanstvo")]
    [ToolTip("Državljanstvo zaposlenika.")]
    public Country? Citizenship { get => _Citizenship; set => SetPropertyValue(nameof(Citizenship), ref _Citizenship, value); }

    /// <summary>
    /// NotRequired and EUCitizen clear both visa dates right away. Any other status leaves the
    /// dates as they are until UpdateImmigrationDates runs. The change is ignored while loading or
    /// saving.
    /// </summary>
    [XafDisplayName("Imigracijski status")]
    [ImmediatePostData]
    public ImmigrationStatus ImmigrationStatus
    {
        get => _ImmigrationStatus;
        set
        {
            if (SetPropertyValue(nameof(ImmigrationStatus), ref _ImmigrationStatus, value) && !IsLoading && !IsSaving)
            {
                if (value == ImmigrationStatus.NotRequired || value == ImmigrationStatus.EUCitizen)
                {
                    FirstVisaDate = null;
                    CurrentVisaValidUntil = null;
                }
            }
        }
    }

    /// <summary>
    /// Hidden for the two statuses that need no visa. It can be set directly, but
    /// UpdateImmigrationDates overwrites it whenever it runs.
    /// </summary>
    [XafDisplayName("Prva viza / dozvola od")]
    [Appearance("HideFirstVisaDate",
        Criteria = "ImmigrationStatus = 'NotRequired' OR ImmigrationStatus = 'EUCitizen'",
        Visibility = ViewItemVisibility.Hide)]
    public DateTime? FirstVisaDate
    {
        get => _FirstVisaDate;
        set => SetPropertyValue(nameof(FirstVisaDate), ref _FirstVisaDate, value);
    }

    /// <summary>
    /// Same visibility rule as FirstVisaDate. It holds the latest expiry among Active documents
    /// when computed.
    /// </summary>
    [XafDisplayName("Trenutna viza vrijedi do")]
    [Appearance("HideCurrentVisaValidUntil",
        Criteria = "ImmigrationStatus = 'NotRequired' OR ImmigrationStatus = 'EUCitizen'",
        Visibility = ViewItemVisibility.Hide)]
    public DateTime? CurrentVisaValidUntil
    {
        get => _CurrentVisaValidUntil;
        set => SetPropertyValue(nameof(CurrentVisaValidUntil), ref _CurrentVisaValidUntil, value);
    }

    /// <summary>
    /// Aggregated, so the documents belong to the employee and are deleted with it. The list is
    /// hidden only for NotRequired and stays visible for EUCitizen.
    /// </summary>
    [XafDisplayName("Imigracijski dokumenti")]
    [Association("Employee-ImmigrationDocuments"), Aggregated]
    [Appearance("HideImmigrationDocuments",
        Criteria = "ImmigrationStatus = 'NotRequired'",
        Visibility = ViewItemVisibility.Hide)]
    public XPCollection<EmployeeImmigrationDocument> ImmigrationDocuments
    { get => GetCollection<EmployeeImmigrationDocument>(nameof(ImmigrationDocuments)); }

    /// <summary>
    /// The following Aggregated collections are owned by the employee. Deleting the employee
    /// deletes their contracts, education, contacts, health checks, children, job history,
    /// balances, requests, comments, shift assignments and certifications.
    /// </summary>
    [XafDisplayName("Ugovori o radu")]
    [Association("Employee-EmployeeContracts"), Aggregated]
    public XPCollection<EmployeeContract> EmployeeContracts
    { get => GetCollection<EmployeeContract>(nameof(EmployeeContracts)); }

    [XafDisplayName("Obrazovanje")]
    [Association("Employee-EmployeeEducation"), Aggregated]
    public XPCollection<EmployeeEducation> EmployeeEducations
    { get => GetCollection<EmployeeEducation>(nameof(EmployeeEducations)); }

    [XafDisplayName("Hitni kontakti")]
    [Association("Employee-EmergencyContacts"), Aggregated]
    public XPCollection<EmployeeEmergencyContact> EmployeeEmergencyContacts
    { get => GetCollection<EmployeeEmergencyContact>(nameof(EmployeeEmergencyContacts)); }

    [XafDisplayName("Zdravstveni pregledi")]
    [Association("Employee-EmployeeHealthChecks"), Aggregated]
    public XPCollection<EmployeeHealthCheck> EmployeeHealthChecks
    { get => GetCollection<EmployeeHealthCheck>(nameof(EmployeeHealthChecks)); }

    [XafDisplayName("Djeca")]
    [Association("Employee-EmployeeChildren"), Aggregated]
    public XPCollection<EmployeeChild> EmployeeChildren
    { get => GetCollection<EmployeeChild>(nameof(EmployeeChildren)); }

    [XafDisplayName("Povijest promjena pozicije")]
    [Association("Employee-EmployeeJobHistories"), Aggregated]
    public XPCollection<EmployeeJobHistory> EmployeeJobHistories
    { get => GetCollection<EmployeeJobHistory>(nameof(EmployeeJobHistories)); }

    /// <summary>
    /// Per-year absence balances. The EmploymentStart logic looks up AbsenceBalance objects by
    /// their Employee reference and year.
    /// </summary>
    [XafDisplayName("Saldo godišnjeg odmora")]
    [Association("Employee-VacationBalances"), Aggregated]
    public XPCollection<AbsenceBalance> VacationBalances
    { get => GetCollection<AbsenceBalance>(nameof(VacationBalances)); }

    [XafDisplayName("Zahtjevi za odsustvo")]
    [Association("Employee-VacationRequests"), Aggregated]
    public XPCollection<AbsenceRequest> VacationRequests
    { get => GetCollection<AbsenceRequest>(nameof(VacationRequests)); }

    // Napomene
    [XafDisplayName("Napomene")]
    [Association("Employee-CommentEmployee"), Aggregated]
    public XPCollection<EmployeeComment> Comments
    { get => GetCollection<EmployeeComment>(nameof(Comments)); }

    // Dodijeljene smjene
    [XafDisplayName("Dodijeljene smjene")]
    [Association("Employee-ShiftAssignments"), Aggregated]
    public XPCollection<ShiftAssignment> ShiftAssignments
    { get => GetCollection<ShiftAssignment>(nameof(ShiftAssignments)); }

    /// <summary>
    /// Hidden end of the HR_Settings association that lists employees allowed to approve their own
    /// requests.
    /// </summary>
    [Browsable(false)]
    [Association("HRSettings-SelfApproveEmployees")]
    public XPCollection<HR_Settings> HRSettingsForSelfApproval
    {
        get => GetCollection<HR_Settings>(nameof(HRSettingsForSelfApproval));
    }

    // Certifikati i zaštita na radu
    [XafDisplayName("Certifikati i zaštita na radu")]
    [Association("Employee-EmployeeCertifications"), Aggregated]
    public XPCollection<EmployeeCertification> EmployeeCertifications
    { get => GetCollection<EmployeeCertification>(nameof(EmployeeCertifications)); }

    /// <summary>
    /// Inverse of Manager only. IsManager reads this collection both in memory and in its alias.
    /// </summary>
    [Association("Manager-Subordinates")]
    [XafDisplayName("Podređeni zaposlenici")]
    public XPCollection<Employee> Subordinates => GetCollection<Employee>(nameof(Subordinates));

    /// <summary>
    /// Hidden end of the car-park settings association for employees who receive car-park
    /// notifications.
    /// </summary>
    [Association("CarParkSettings-NotificationEmployees")]
    [XafDisplayName("Postavke voznog parka (Notifikacije)")]
    [Browsable(false)]
    public XPCollection<CarPark_Settings> CarParkNotificationSettings => GetCollection<CarPark_Settings>(nameof(CarParkNotificationSettings));

    /// <summary>
    /// Not aggregated, so assigned vehicles stay when the employee is deleted.
    /// </summary>
    [XafDisplayName("Zadužena vozila")]
    [Association("Employee-Vehicles")]
    public XPCollection<Vehicle> AssignedVehicles => GetCollection<Vehicle>(nameof(AssignedVehicles));

    /// <summary>
    /// Team membership is not aggregated, so teams are not deleted with a member.
    /// </summary>
    [Association("Team-Members")]
    public XPCollection<Team> Teams => GetCollection<Team>(nameof(Teams));

    /// <summary>
    /// Aggregated, so deleting the employee also deletes the discussion threads they started.
    /// </summary>
    [Association("DiscussionThread-CreatedBy")]
    [Aggregated]
    [XafDisplayName("Pokrenute teme")]
    public XPCollection<DiscussionThread> DiscussionThreadsCreated
    {
        get { return GetCollection<DiscussionThread>(nameof(DiscussionThreadsCreated)); }
    }

    /// <summary>
    /// Aggregated, so the employee's posts are deleted with them.
    /// </summary>
    [Association("DiscussionPost-CreatedBy")]
    [Aggregated]
    [XafDisplayName("Objave")]
    public XPCollection<DiscussionPost> DiscussionPostsCreated
    {
        get { return GetCollection<DiscussionPost>(nameof(DiscussionPostsCreated)); }
    }

    /// <summary>
    /// Sent and received messages are both aggregated, so deleting either the sender or the
    /// recipient deletes the message.
    /// </summary>
    [Association("PrivateMessage-Sender")]
    [Aggregated]
    [XafDisplayName("Poslane privatne poruke")]
    public XPCollection<PrivateMessage> SentPrivateMessages
    {
        get { return GetCollection<PrivateMessage>(nameof(SentPrivateMessages)); }
    }

    [Association("PrivateMessage-Recipient")]
    [Aggregated]
    [XafDisplayName("Primljene privatne poruke")]
    public XPCollection<PrivateMessage> ReceivedPrivateMessages
    {
        get { return GetCollection<PrivateMessage>(nameof(ReceivedPrivateMessages)); }
    }
    #endregion
}
