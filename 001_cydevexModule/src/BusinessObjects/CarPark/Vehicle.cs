/*
 * Stores one fleet vehicle as a persistent XPO object, with its identity, technical data, status
 * and first-aid-kit date, and owns aggregated child collections such as contracts, services,
 * odometer logs and driver assignments. Two rules are applied from code, and only to edits, not
 * while the object is loading or saving: OnChanged keeps SanitizedRegistration in step with
 * Registration, and the IsPoolCar setter clears Driver. Class-level appearance rules strike out
 * inactive vehicles in lists. They colour active vehicles whose Contracts hold a leasing or
 * registration contract close to expiry, and mark the first-aid-kit date when it has passed or is
 * due within 30 days. Two read-only flags compute the first-aid-kit state in code, and one of them
 * reads its reminder window from CarPark_Settings.
 */
using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Text.RegularExpressions;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.CarPark;
using cydevex.Module.Code.Common;
namespace cydevex.Module.BusinessObjects.CarPark;

// ~ ******************************************** CPVEH - Glavna kartica vozila  ******************************************** 

[DefaultClassOptions, NavigationItem("Vozni park")]
[XafDisplayName("Vozilo"), ImageName("Travel_Car")]
[DefaultProperty(nameof(Registration))]
[Persistent("CarPark_Vehicle")]
[Appearance("Vehicle_Inactive_Strikeout", 
    AppearanceItemType = "ViewItem", 
    TargetItems = "*", 
    Context = "ListView", 
    Priority = 20, 
    Criteria = "IsActive = False", 
    FontColor = "Gray", 
    FontStyle = DevExpress.Drawing.DXFontStyle.Strikeout)]
[Appearance("Vehicle_Leasing_Expiring_30Days",
    AppearanceItemType = "ViewItem", TargetItems = "*", Context = "ListView", Priority = 15,
    Criteria = "IsActive = True And Contracts[ContractType = 'Leasing' And ExpirationDate >= LocalDateTimeToday() And DateDiffDay(LocalDateTimeToday(), ExpirationDate) <= 30]",
    BackColor = "#FFE082", FontColor = "#B71C1C", FontStyle = DevExpress.Drawing.DXFontStyle.Bold)]
[Appearance("Vehicle_Leasing_Expiring_60Days",
    AppearanceItemType = "ViewItem", TargetItems = "*", Context = "ListView", Priority = 10,
    Criteria = "IsActive = True And Contracts[ContractType = 'Leasing' And DateDiffDay(LocalDateTimeToday(), ExpirationDate) > 30 And DateDiffDay(LocalDateTimeToday(), ExpirationDate) <= 60]",
    BackColor = "#FFF9C4", FontColor = "#5D4037")]
[Appearance("Vehicle_Registration_Expiring_30Days",
    AppearanceItemType = "ViewItem", TargetItems = "*", Context = "ListView", Priority = 12,
    Criteria = "IsActive = True And Contracts[ContractType = 'Registration' And ExpirationDate >= LocalDateTimeToday() And DateDiffDay(LocalDateTimeToday(), ExpirationDate) <= 30]",
    BackColor = "#FFE0B2", FontColor = "#BF360C", FontStyle = DevExpress.Drawing.DXFontStyle.Bold)]
[Appearance("FirstAidKit_Expired_Alert",
    Criteria = "FirstAidKitExpiryDate Is Not Null And FirstAidKitExpiryDate < LocalDateTimeToday()",
    TargetItems = "FirstAidKitExpiryDate",
    FontColor = "#D32F2F", // Crvena
    FontStyle = DevExpress.Drawing.DXFontStyle.Bold,
    Context = "Any")]
[Appearance("FirstAidKit_ExpiringSoon_Alert",
    Criteria = "FirstAidKitExpiryDate Is Not Null And FirstAidKitExpiryDate >= LocalDateTimeToday() And FirstAidKitExpiryDate <= AddDays(LocalDateTimeToday(), 30)",
    TargetItems = "FirstAidKitExpiryDate",
    FontColor = "#E65100", // Narančasta
    FontStyle = DevExpress.Drawing.DXFontStyle.Bold,
    Context = "Any")]
public partial class Vehicle : cydevexBaseObject
{
    // XPO calls this constructor for new objects and for objects loaded from the database, so
    // defaults belong in AfterConstruction rather than here.
    public Vehicle(Session session) : base(session) { }
    // Runs only when a new vehicle is created, so these defaults never overwrite stored values. A
    // new vehicle starts active and not in the pool.
    public override void AfterConstruction()
    {
        base.AfterConstruction();
        IsActive = true;
        IsPoolCar = false;
    }

    protected override void OnChanged(string propertyName, object oldValue, object newValue)
    {
        base.OnChanged(propertyName, oldValue, newValue);
        // Skipping load and save keeps XPO from recomputing the derived field while it fills the
        // object from storage or writes it back.
        if (IsLoading || IsSaving) return;
        if (propertyName == nameof(Registration)) {
            if (newValue != null) {
                // The value is uppercased before the regex strips everything outside A–Z and 0–9.
                // For example, "zg 1234-ab" becomes "ZG 1234-AB" and then "ZG1234AB". A letter
                // such as "Č" survives uppercasing but is then removed, so "ČK-12" gives "K12".
                SanitizedRegistration = CarRegistrationRegEx().Replace(newValue.ToString().ToUpper(), "");
            }
            else {
                // Clearing the registration also clears the sanitized copy, so the two never
                // disagree.
                SanitizedRegistration = null;
            }
        }
    }

    // ==========================================
    #region Temeljni identitet

    [XafDisplayName("Registracija"), ToolTip("Službena registracijska oznaka (npr. ZG-1234-AB).")]
    [RuleRequiredField(DefaultContexts.Save)]
    [ImmediatePostData]
    [Index(0), Size(20)]
    public string Registration
    {
        get => _registration;
        // SetPropertyValue raises OnChanged, which updates SanitizedRegistration.
        // [ImmediatePostData] pushes each edit at once, so the hidden value is current before the
        // object is saved.
        set => SetPropertyValue(nameof(Registration), ref _registration, value);
    }
    private string _registration;

    // Hidden and not editable, and within this class only OnChanged assigns it. Stripping
    // characters never lengthens the text, so it fits the same Size(20) as Registration.
    [XafDisplayName("Sanitizirana Registracija")]
    [ModelDefault("AllowEdit", "False")]
    [VisibleInDetailView(false), VisibleInListView(false)]
    [Size(20)]
    //## Polje se koristi za brzo pretraživanje/filtriranje bez posebnog smeća (npr. razmaci, crtice).
    public string SanitizedRegistration
    {
        get => _sanitizedRegistration;
        set => SetPropertyValue(nameof(SanitizedRegistration), ref _sanitizedRegistration, value);
    }
    private string _sanitizedRegistration;

    // The source generator supplies the body of this partial method, which is why Vehicle is
    // declared partial. The pattern matches any single character that is not an uppercase ASCII
    // letter or a digit.
    [GeneratedRegex(@"[^A-Z0-9]")]
    private static partial Regex CarRegistrationRegEx();

    // ==========================================
    [XafDisplayName("Vozač (Zaduženo)")]
    [Appearance("HideDriverForPoolCars", Visibility = ViewItemVisibility.Hide, Criteria = "IsPoolCar = True", Context = "DetailView")]
    [Index(1)]
    [Association("Employee-Vehicles")]
    public Employee Driver
    {
        get => _driver;
        // Paired with a collection on Employee through "Employee-Vehicles". The
        // HideDriverForPoolCars rule hides this field in detail views while IsPoolCar is true.
        set => SetPropertyValue(nameof(Driver), ref _driver, value);
    }
    private Employee _driver;

    [XafDisplayName("Bazen vozilo (Pool Car)")]
    [ImmediatePostData]
    [Index(2)]
    public bool IsPoolCar
    {
        get => _isPoolCar;
        set
        {
            // SetPropertyValue returns true only when the stored value actually changed, so
            // assigning the same value again does nothing further.
            if (SetPropertyValue(nameof(IsPoolCar), ref _isPoolCar, value))
            {
                if (!IsLoading && !IsSaving && value)
                {
                    // Only a change to true clears the driver. Unticking the flag later leaves
                    // Driver empty rather than restoring the previous one.
                    Driver = null;
                }
            }
        }
    }
    private bool _isPoolCar;

    #endregion


    // ==========================================
    #region Tehničke karakteristike

    [XafDisplayName("Marka")]
    [ImmediatePostData]
    [Index(3)]
    public VehicleBrand Brand
    {
        get => _brand;
        // [ImmediatePostData] makes the Model lookup refresh as soon as a brand is picked.
        // Changing Brand does not reset Model here.
        set => SetPropertyValue(nameof(Brand), ref _brand, value);
    }
    private VehicleBrand _brand;

    // [DataSourceProperty] restricts the choices to the VehicleModels collection of the selected
    // Brand.
    [XafDisplayName("Model")]
    [DataSourceProperty("Brand.VehicleModels")]
    [Index(4)]
    public VehicleModel Model
    {
        get => _model;
        set => SetPropertyValue(nameof(Model), ref _model, value);
    }
    private VehicleModel _model;

    [XafDisplayName("Broj šasije (VIN)")]
    [Size(50)]
    [Index(5)]
    public string ChassisNumber
    {
        get => _chassisNumber;
        set => SetPropertyValue(nameof(ChassisNumber), ref _chassisNumber, value);
    }
    private string _chassisNumber;

    [XafDisplayName("Godina modela")]
    [Index(6)]
    public int ModelYear
    {
        get => _modelYear;
        set => SetPropertyValue(nameof(ModelYear), ref _modelYear, value);
    }
    private int _modelYear;

    [XafDisplayName("Boja")]
    [Size(50)]
    [Index(7)]
    public string Color
    {
        get => _color;
        set => SetPropertyValue(nameof(Color), ref _color, value);
    }
    private string _color;

    [XafDisplayName("Kuka za prikolicu")]
    [Index(8)]
    public bool HasTowHook
    {
        get => _hasTowHook;
        set => SetPropertyValue(nameof(HasTowHook), ref _hasTowHook, value);
    }
    private bool _hasTowHook;

    //## Dodajemo FuelType i VehicleType iz cydevex.Module.Code.CarPark do rezolucije problema sa HR namespaceom
    [XafDisplayName("Vrsta goriva")]
    [Index(9)]
    public FuelType FuelType
    {
        get => _fuelType;
        set => SetPropertyValue(nameof(FuelType), ref _fuelType, value);
    }
    private FuelType _fuelType;

    [XafDisplayName("Tip vozila / Karoserija")]
    [Index(4)]
    public VehicleType VehicleType
    {
        get => _vehicleType;
        set => SetPropertyValue(nameof(VehicleType), ref _vehicleType, value);
    }
    private VehicleType _vehicleType;

    [XafDisplayName("Snaga (kW)")]
    [ModelDefault("DisplayFormat", "{0:N2}")]
    [Index(10)]
    public decimal PowerKW
    {
        get => _powerKW;
        set => SetPropertyValue(nameof(PowerKW), ref _powerKW, value);
    }
    private decimal _powerKW;

    [XafDisplayName("CO2 Emisije (g/km)")]
    [ModelDefault("DisplayFormat", "{0:N0}")]
    [Index(11)]
    public decimal CO2Emissions
    {
        get => _co2Emissions;
        set => SetPropertyValue(nameof(CO2Emissions), ref _co2Emissions, value);
    }
    private decimal _co2Emissions;

    #endregion


    // ==========================================
    #region Administratvni i operativni statusi



    [XafDisplayName("Zadnje stanje kilometara")]
    [ModelDefault("DisplayFormat", "{0:N2} km")]
    [ModelDefault("AllowEdit", "False")]
    [Index(12)]
    public decimal LastMileage
    {
        get => _lastMileage;
        // Not editable in views because AllowEdit is False, and nothing in this class assigns it.
        set => SetPropertyValue(nameof(LastMileage), ref _lastMileage, value);
    }
    private decimal _lastMileage;

    [XafDisplayName("Datum prve registracije")]
    [Index(13)]
    public DateTime? FirstRegistrationOn
    {
        get => _firstRegistrationOn;
        set => SetPropertyValue(nameof(FirstRegistrationOn), ref _firstRegistrationOn, value);
    }
    private DateTime? _firstRegistrationOn;

    // The contract-expiry highlighting rules all require IsActive = True, so an inactive vehicle
    // loses that colouring and is shown in grey strikeout in lists.
    [XafDisplayName("Aktivno")]
    [Index(14)]
    public bool IsActive
    {
        get => _isActive;
        set => SetPropertyValue(nameof(IsActive), ref _isActive, value);
    }
    private bool _isActive;

    [XafDisplayName("Bilješka")]
    [Size(2000)]
    [Index(15)]
    public string Note
    {
        get => _note;
        set => SetPropertyValue(nameof(Note), ref _note, value);
    }
    private string _note;

    // The class-level rules colour this field red once the date is past and orange from today
    // through 30 days ahead, in every view context.
    [XafDisplayName("Rok trajanja prve pomoći")]
    [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy}")]
    [ModelDefault("EditMask", "dd.MM.yyyy")]
    [Index(30)]
    public DateTime? FirstAidKitExpiryDate
    {
        get => _firstAidKitExpiryDate;
        set => SetPropertyValue(nameof(FirstAidKitExpiryDate), ref _firstAidKitExpiryDate, value);
    }
    private DateTime? _firstAidKitExpiryDate;

    [XafDisplayName("Prva pomoć je istekla")]
    [VisibleInDetailView(false), VisibleInListView(false)]
    public bool IsFirstAidKitExpired
    {
        get
        {
            // With no date recorded, the kit is never reported as expired.
            if (FirstAidKitExpiryDate.HasValue)
            {
                // Only the date part is compared, so a kit expiring today is not yet expired. If
                // today is 10 March, an expiry of 9 March gives true and 10 March gives false.
                return FirstAidKitExpiryDate.Value.Date < DateTime.Today;
            }
            return false;
        }
    }

    [XafDisplayName("Prva pomoć uskoro ističe")]
    [VisibleInDetailView(false), VisibleInListView(false)]
    public bool IsFirstAidKitExpiringSoon
    {
        get
        {
            if (!FirstAidKitExpiryDate.HasValue) return false;
            // Falls back to 30 days when CarPark_Settings.GetInstance returns null. The
            // FirstAidKit_ExpiringSoon_Alert appearance rule uses its own fixed 30 days, so the
            // setting affects only this property.
            int reminderDays = CarPark_Settings.GetInstance(Session)?.FirstAidKitReminderDays ?? 30;
            DateTime today = DateTime.Today;
            DateTime expiry = FirstAidKitExpiryDate.Value.Date;
            // Both ends are inclusive. With today 1 March and 30 reminder days, expiry dates from
            // 1 March through 31 March give true, and a date already past gives false.
            return expiry >= today && expiry <= today.AddDays(reminderDays);
        }
    }

    #endregion

    // ==========================================
    #region Kolekcije

    [XafDisplayName("Povijest kilometraže")]
    [Association("Vehicle-OdometerLogs"), Aggregated]
    public XPCollection<VehicleOdometerLog> OdometerLogs => GetCollection<VehicleOdometerLog>();

    // The class-level appearance criteria filter this collection by ContractType and
    // ExpirationDate, so its name is part of those rules. Like every collection here it is
    // Aggregated: the children are owned by the vehicle and are deleted along with it.
    [XafDisplayName("Ugovori i police")]
    [Association("Vehicle-Contracts"), Aggregated]
    public XPCollection<VehicleContract> Contracts => GetCollection<VehicleContract>();

    [XafDisplayName("Servisi i popravci")]
    [Association("Vehicle-Services"), Aggregated]
    public XPCollection<VehicleService> Services => GetCollection<VehicleService>();

    [XafDisplayName("Štete i incidenti")]
    [Association("Vehicle-Incidents"), Aggregated]
    public XPCollection<VehicleIncident> Incidents => GetCollection<VehicleIncident>();

    [XafDisplayName("Flotne transakcije")]
    [Association("Vehicle-FleetCardTransactions"), Aggregated]
    public XPCollection<VehicleFleetCardTransaction> FleetCardTransactions => GetCollection<VehicleFleetCardTransaction>();

    [XafDisplayName("Povijest vozača i primopredaje")]
    [Association("Vehicle-DriverAssignments"), Aggregated]
    public XPCollection<VehicleDriverAssignment> DriverAssignments => GetCollection<VehicleDriverAssignment>();

    [XafDisplayName("Zapisnici o primopredaji")]
    [Association("Vehicle-HandoverProtocols"), Aggregated]
    public XPCollection<VehicleHandoverProtocol> HandoverProtocols => GetCollection<VehicleHandoverProtocol>();

    [XafDisplayName("Privremena korištenja (Posudbe)")]
    [Association("Vehicle-TemporaryUsages"), Aggregated]
    public XPCollection<VehicleTemporaryUsage> TemporaryUsages => GetCollection<VehicleTemporaryUsage>();

    #endregion
}
