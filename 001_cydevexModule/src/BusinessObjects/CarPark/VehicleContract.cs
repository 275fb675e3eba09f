/*
 * Records one contract or policy for a vehicle, such as mandatory insurance, leasing or
 * registration, with supplier, start and expiry dates, costs, a note and up to three file
 * attachments. New contracts get a one-year term starting today and the MandatoryInsurance type.
 * Class-level rules colour list rows by ExpirationDate: expired contracts get grey strikeout,
 * leasing gets one colour within 30 days and another at 31–60 days, and registration is
 * highlighted within 30 days. Vehicle runs matching criteria over its Contracts collection to
 * highlight the vehicle itself. Saving is refused while ExpirationDate is earlier than StartDate.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.CarPark;
using cydevex.Module.Code.Common;
using DevExpress.Persistent.BaseImpl;
using ContractType = cydevex.Module.Code.CarPark.ContractType;
namespace cydevex.Module.BusinessObjects.CarPark;

// ~ ******************************************** CPCON - Ugovori i police osiguranja/leasinga ******************************************** 

[DefaultClassOptions, NavigationItem("Vozni park")]
[XafDisplayName("Ugovor / Polica"), ImageName("BO_Contract")]
[DefaultProperty(nameof(ContractNumber))]
[Persistent("CarPark_VehicleContract")]
[Appearance("Contract_Expired_Strikeout", 
    AppearanceItemType = "ViewItem", 
    TargetItems = "*", 
    Context = "ListView", 
    Priority = 20, 
    Criteria = "ExpirationDate < LocalDateTimeToday()", 
    FontColor = "Gray", 
    FontStyle = DevExpress.Drawing.DXFontStyle.Strikeout)]
[Appearance("Contract_Leasing_Expiring_30Days",
    AppearanceItemType = "ViewItem", TargetItems = "*", Context = "ListView", Priority = 15,
    Criteria = "ContractType = 'Leasing' And ExpirationDate >= LocalDateTimeToday() And DateDiffDay(LocalDateTimeToday(), ExpirationDate) <= 30",
    BackColor = "#FFE082", FontColor = "#B71C1C", FontStyle = DevExpress.Drawing.DXFontStyle.Bold)]
[Appearance("Contract_Leasing_Expiring_60Days",
    AppearanceItemType = "ViewItem", TargetItems = "*", Context = "ListView", Priority = 10,
    Criteria = "ContractType = 'Leasing' And DateDiffDay(LocalDateTimeToday(), ExpirationDate) > 30 And DateDiffDay(LocalDateTimeToday(), ExpirationDate) <= 60",
    BackColor = "#FFF9C4", FontColor = "#5D4037")]
[Appearance("Contract_Registration_Expiring_30Days",
    AppearanceItemType = "ViewItem", TargetItems = "*", Context = "ListView", Priority = 12,
    Criteria = "ContractType = 'Registration' And ExpirationDate >= LocalDateTimeToday() And DateDiffDay(LocalDateTimeToday(), ExpirationDate) <= 30",
    BackColor = "#FFE0B2", FontColor = "#BF360C", FontStyle = DevExpress.Drawing.DXFontStyle.Bold)]
public class VehicleContract : cydevexBaseObject
{
    public VehicleContract(Session session) : base(session) { }

    public override void AfterConstruction()
    {
        // Runs only for newly created contracts, so stored dates and types are never overwritten
        // by these defaults.
        base.AfterConstruction();
        StartDate = DateTime.Today;
        // Created on 15 June, the contract expires on 15 June the following year. AddYears maps 29
        // February to 28 February in a non-leap year.
        ExpirationDate = DateTime.Today.AddYears(1);
        // With this default a new contract matches none of the leasing or registration
        // highlighting rules until its type is changed.
        ContractType = ContractType.MandatoryInsurance;
        
    }


    // ==========================================
    #region Veza s vozilom

    [XafDisplayName("Vozilo")]
    [Association("Vehicle-Contracts")]
    [RuleRequiredField(DefaultContexts.Save)]
    [Index(0)]
    public Vehicle Vehicle
    {
        get => _vehicle;
        set
        {
            // The reference is assigned through SetPropertyValue so that XPO updates the
            // "Vehicle-Contracts" collection on both sides.
            SetPropertyValue(nameof(Vehicle), ref _vehicle, value);
        }
    }
    private Vehicle _vehicle;

    [XafDisplayName("Tip ugovora / police")]
    [Index(1)]
    public ContractType ContractType
    {
        get => _contractType;
        set
        {
            SetPropertyValue(nameof(ContractType), ref _contractType, value);
        }
    }
    private ContractType _contractType;

    [XafDisplayName("Broj ugovora / police")]
    [RuleRequiredField(DefaultContexts.Save)]
    [Size(100)]
    [Index(2)]
    public string ContractNumber
    {
        get => _contractNumber;
        set => SetPropertyValue(nameof(ContractNumber), ref _contractNumber, value);
    }
    private string _contractNumber;

    [XafDisplayName("Dobavljač / Osiguravatelj")]
    [Size(200)]
    [Index(3)]
    public string Supplier
    {
        get => _supplier;
        set => SetPropertyValue(nameof(Supplier), ref _supplier, value);
    }
    private string _supplier;

    [XafDisplayName("Datum početka")]
    [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy}")]
    [Index(4)]
    public DateTime StartDate
    {
        get => _startDate;
        set => SetPropertyValue(nameof(StartDate), ref _startDate, value);
    }
    private DateTime _startDate;

    // The appearance rules measure this date with DateDiffDay from today. With today 1 March, an
    // expiry of 31 March gives 30 and falls in the 30-day band, while 15 April gives 45 and falls
    // in the 60-day band for leasing. Any date before today gets grey strikeout.
    [XafDisplayName("Datum isteka")]
    [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy}")]
    [Index(5)]
    public DateTime ExpirationDate
    {
        get => _expirationDate;
        set => SetPropertyValue(nameof(ExpirationDate), ref _expirationDate, value);
    }
    private DateTime _expirationDate;

    // The "EUR" suffix comes from the display format only; the value is stored as a plain decimal
    // with no currency conversion.
    [XafDisplayName("Ponavljajući / Mjesečni trošak")]
    [ModelDefault("DisplayFormat", "{0:N2} EUR")]
    [Index(6)]
    public decimal RecurringCost
    {
        get => _recurringCost;
        set => SetPropertyValue(nameof(RecurringCost), ref _recurringCost, value);
    }
    private decimal _recurringCost;

    [XafDisplayName("Ukupni iznos / Premija")]
    [ModelDefault("DisplayFormat", "{0:N2} EUR")]
    [Index(7)]
    public decimal TotalAmount
    {
        get => _totalAmount;
        set => SetPropertyValue(nameof(TotalAmount), ref _totalAmount, value);
    }
    private decimal _totalAmount;

    // Each of the three attachments is a separate FileData reference rather than an item in a
    // collection.
    [XafDisplayName("Prilog 1")]
    public FileData Attachment1
    {
        get => _Attachment1;
        set => SetPropertyValue(nameof(Attachment1), ref _Attachment1, value);
    }
    private FileData _Attachment1;

    [XafDisplayName("Prilog 2")]
    public FileData Attachment2
    {
        get => _Attachment2;
        set => SetPropertyValue(nameof(Attachment2), ref _Attachment2, value);
    }
    private FileData _Attachment2;

    [XafDisplayName("Prilog 3")]
    public FileData Attachment3
    {
        get => _Attachment3;
        set => SetPropertyValue(nameof(Attachment3), ref _Attachment3, value);
    }
    private FileData _Attachment3;

    [XafDisplayName("Bilješka")]
    [Size(2000)]
    [Index(8)]
    public string Note
    {
        get => _note;
        set => SetPropertyValue(nameof(Note), ref _note, value);
    }
    private string _note;

    #endregion

    // ==========================================
    #region Validacija

    [Browsable(false)]
    [RuleFromBoolProperty("VehicleContract_DateValidation", DefaultContexts.Save, "Datum isteka mora biti nakon datuma početka ugovora!")]
    public bool IsDateRangeValid
    {
        // Equal dates are accepted because the test is >=. An expiry one day before the start
        // makes this false, and the rule then blocks the save with its message. [Browsable(false)]
        // keeps the flag out of views.
        get => ExpirationDate >= StartDate;
    }

    #endregion
}
