/*
 * Represents a sales opportunity in the CRM pipeline, stored in the CRM_Lead table, and turns it
 * into a customer Company once it is won. Changing Status drives Probability through OnChanged,
 * and Probability together with EstimatedValue feeds the calculated WeightedRevenue. When a lead
 * is saved with Status Won and no CustomerCompany, OnSaving calls ConvertLeadToCustomer. That
 * method first runs ValidateMandatoryFieldsForCompanyConversion, then reuses a Company with the
 * same OIB or creates one, links it, and copies the lead's contacts onto it, using MergeRoles to
 * combine roles. Two boolean properties back save-time validation rules on the OIB, and an
 * exception thrown during conversion interrupts the save.
 */
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.ReceivablesPayables;
using cydevex.Module.Code.CRM;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Helpers;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using DevExpress.Data.Filtering;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace cydevex.Module.BusinessObjects.CRM;

// The list view rules colour each row by Status, while the detail view rule disables every view
// item once Status is Won, so a won lead's fields cannot be edited in its detail view.
[DefaultClassOptions, NavigationItem("CRM"), XafDisplayName("Lead / Prodajna prilika")]
[ImageName("BO_Opportunity")]
[AppearanceAttribute("Lead_New_Highlight", Criteria = "Status = 'New'", TargetItems = "*", BackColor = "#F3F4F6", FontColor = "#374151", Context = "ListView")]
[AppearanceAttribute("Lead_Qualified_Highlight", Criteria = "Status = 'Qualified'", TargetItems = "*", BackColor = "#E3F2FD", FontColor = "#1565C0", Context = "ListView")]
[AppearanceAttribute("Lead_Engineering_Highlight", Criteria = "Status = 'SiteSurveyOrEngineering'", TargetItems = "*", BackColor = "#EDE7F6", FontColor = "#5E35B1", Context = "ListView")]
[AppearanceAttribute("Lead_Proposal_Highlight", Criteria = "Status = 'ProposalSent'", TargetItems = "*", BackColor = "#FFF8E1", FontColor = "#8D6E00", Context = "ListView")]
[AppearanceAttribute("Lead_Negotiation_Highlight", Criteria = "Status = 'Negotiation'", TargetItems = "*", BackColor = "#FFF3E0", FontColor = "#E65100", Context = "ListView")]
[AppearanceAttribute("Lead_Won_Highlight", Criteria = "Status = 'Won'", TargetItems = "*", BackColor = "#E8F5E9", FontColor = "#1B5E20", FontStyle = DevExpress.Drawing.DXFontStyle.Bold, Context = "ListView")]
[AppearanceAttribute("Lead_Lost_Highlight", Criteria = "Status = 'Lost'", TargetItems = "*", BackColor = "#F5F5F5", FontColor = "#757575", FontStyle = DevExpress.Drawing.DXFontStyle.Strikeout, Context = "ListView")]
[AppearanceAttribute("Lead_Won_LockAllFields", Criteria = "Status = 'Won'", AppearanceItemType = "ViewItem", TargetItems = "*", Enabled = false, Context = "DetailView")]
[DefaultProperty(nameof(Subject))]
[Persistent("CRM_Lead")]
public class Lead : cydevexBaseObject
{
    // Kontrola valjanosti OIB-a (vlastiti tijek provedbe) 
    [Browsable(false)]
    [RuleFromBoolProperty("Lead_DomesticOib_IsValid", DefaultContexts.Save, "Uneseni OIB za tuzemnog klijenta nije ispravan (mora sadržavati 11 znamenki prema ISO 7064, MOD 11, 10)!", UsedProperties = "Oib")]
    public bool IsDomesticOibValid
    {
        // Feeds the Lead_DomesticOib_IsValid save rule; returning true means the rule passes.
        get
        {
            // Any origin other than Domestic passes here, so the tax number text is not checked
            // for it.
            if (PartnerOrigin != PartnerOrigin.Domestic)
                return true;

            // A blank OIB is tolerated while the lead is still open; once Status is Won it fails
            // here as well as in IsOibProvidedWhenWon, so both messages can appear together.
            if (string.IsNullOrWhiteSpace(Oib))
                return Status != LeadStatus.Won;

            // A non-blank domestic OIB passes only if OibValidator accepts it, the same check that
            // ValidateMandatoryFieldsForCompanyConversion repeats before conversion.
            return OibValidator.IsValidOib(Oib);
        }
    }

    // Defaults for new records are set in AfterConstruction rather than here, because this
    // constructor also runs when existing rows are loaded.
    public Lead(Session session) : base(session)
    {
    }

    // Runs only for newly created leads, so loaded leads keep their stored values.
    public override void AfterConstruction()
    {
        base.AfterConstruction();
        Status = LeadStatus.New;
        // Set explicitly to 10, the same figure OnChanged maps to New, so a new lead starts
        // consistent with its status.
        Probability = 10;
        EntityType = PartnerEntityType.Company;
        PartnerOrigin = PartnerOrigin.Domestic;
        BusinessSegment = CyledorBusinessSegment.SolarAndEnergy; // Default na Solar i Energiju za nove Leadove
        Source = LeadSource.WebOrEmail; // Default na Web ili Email za nove kontakte
    }

    // Keeps Probability in step with Status and fills the address text from the chosen postal code
    // whenever a user or code changes those properties.
    protected override void OnChanged(string propertyName, object oldValue, object newValue)
    {
        base.OnChanged(propertyName, oldValue, newValue);
        // Skipping while loading keeps stored values, including a hand-adjusted Probability, from
        // being overwritten when a record is read from the database. Skipping while saving avoids
        // these side effects during OnSaving.
        if (IsLoading || IsSaving) return;

        if (propertyName == nameof(Status))
        {
            // Each status maps to a fixed probability, so moving from Qualified to ProposalSent
            // changes Probability from 25 to 70. A hand-edited Probability survives only until the
            // next status change, and any status not listed keeps the current value.
            Probability = Status switch
            {
                LeadStatus.New => 10,
                LeadStatus.Qualified => 25,
                LeadStatus.SiteSurveyOrEngineering => 50,
                LeadStatus.ProposalSent => 70,
                LeadStatus.Negotiation => 85,
                LeadStatus.Won => 100,
                LeadStatus.Lost => 0,
                _ => Probability
            };
        }

        // Automatsko autopopunjavanje Mjesta i Grada pri promjeni Poštanskog broja
        if (propertyName == nameof(PostalCode) && PostalCode != null)
        {
            // Choosing a postal code overwrites any typed City and Place; clearing it to null
            // leaves both as they were.
            City = PostalCode.City;
            Place = PostalCode.Place;
        }
    }

    // Provjera na razini logike objekta pri spremanju
    protected override void OnSaving()
    {
        base.OnSaving();
        // A lead being deleted is not converted even if it is marked Won.
        if (IsDeleted) return;

        // After a conversion CustomerCompany is set, so later saves skip this branch. An exception
        // from the conversion propagates out of OnSaving and interrupts the save.
        if (Status == LeadStatus.Won && CustomerCompany == null)
        {
            ConvertLeadToCustomer();
        }
    }

    // Being public, it can also run outside OnSaving; in that case the Status assignment below
    // raises OnChanged and moves Probability to 100.
    public void ConvertLeadToCustomer()
    {
        // Guards against converting twice by checking the in-memory link first and then the
        // database.
        Company? existingCompany = CustomerCompany;

        // Ako je CustomerCompany null u memoriji, a nije novi objekt, provjeravamo u bazi je li već povezano
        if (existingCompany == null && !Session.IsNewObject(this))
        {
            // For an already stored lead, looks for a Company whose Leads association contains
            // this lead's Oid, which catches a link that exists in the database but is not set on
            // this object. New leads skip the query because no stored link can exist yet.
            existingCompany = Session.FindObject<Company>(CriteriaOperator.Parse("Leads[Oid = ?]", Oid));
        }

        if (existingCompany != null)
        {
            throw new UserFriendlyException(
                $"Greška: Ovaj Lead ('{Subject}') je već pretvoren u kupca i povezan s partnerom '{existingCompany.Name}' (OIB: {existingCompany.Oib}). " +
                "Isti Lead nije moguće dvaput prebaciti u kupca!"
            );
        }

        // Throws before anything is created, so a lead with missing or invalid data leaves no
        // partial Company behind.
        ValidateMandatoryFieldsForCompanyConversion();

        // Oib cannot be null here because the validation above rejects a blank value.
        string normalizedOib = Oib.Trim();
        // Foreign partners without a real tax number carry a placeholder such as N/A, NA, NEMA or
        // a dash, with letter case ignored. Placeholders are not unique, so they are not used to
        // match an existing partner.
        bool isForeignPlaceholder = PartnerOrigin == PartnerOrigin.Foreign &&
            (normalizedOib.Equals("N/A", StringComparison.OrdinalIgnoreCase) ||
             normalizedOib.Equals("NA", StringComparison.OrdinalIgnoreCase) ||
             normalizedOib.Equals("NEMA", StringComparison.OrdinalIgnoreCase) ||
             normalizedOib == "-");

        Company? company = null;
        // With a placeholder, company stays null and a new Company is created.
        if (!isForeignPlaceholder)
        {
            // An existing partner is matched by exact equality with the trimmed OIB text.
            company = Session.FindObject<Company>(CriteriaOperator.Parse("Oib = ?", normalizedOib));
        }

        // Sigurnosna kontrola usklađenosti MBS-a
        if (company != null &&
            !string.IsNullOrWhiteSpace(RegistrationNumber) &&
            !string.IsNullOrWhiteSpace(company.RegistrationNumber) &&
            !string.Equals(RegistrationNumber.Trim(), company.RegistrationNumber.Trim(), StringComparison.Ordinal))
        {
            // Raised only when both sides have a non-blank MBS and the trimmed values differ by
            // ordinal comparison; if either side is blank, the OIB match is accepted.
            throw new UserFriendlyException(
                $"Pronađen je partner '{company.Name}' s istim OIB-om, " +
                $"ali različitim MBS-om!\n" +
                $"MBS na Leadu: {RegistrationNumber}\n" +
                $"MBS postojećeg partnera: {company.RegistrationNumber}\n\n" +
                "Provjerite podatke prije akvizicije.");
        }

        if (company == null)
        {
            // A new partner takes the lead's data as entered, is marked as a customer, and is
            // created in the lead's own session.
            company = new Company(Session)
            {
                Name = Name,
                FullCompanyName = FullCompanyName,
                Oib = normalizedOib,
                EntityType = EntityType,
                PartnerOrigin = PartnerOrigin,
                Email = Email,
                PhoneNumber = PhoneNumber,
                MobilePhoneNumber = MobilePhoneNumber,
                Address = Address,
                Country = Country,
                County = County,
                PostalCode = PostalCode,
                Place = Place,
                City = City,
                IsCustomer = true,
                Note = Note,
                RegistrationNumber = RegistrationNumber
            };
        }
        else
        {
            // SELF-HEALING SM-1360: Omogući da ponovljena akvizicija popravi nekonzistentni status postojećeg partnera
            company.IsCustomer = true;

            // Ispunjavamo prazna polja podacima iz Leada (SELF-HEALING & Data Preservation)
            if (string.IsNullOrWhiteSpace(company.FullCompanyName) && !string.IsNullOrWhiteSpace(FullCompanyName))
                company.FullCompanyName = FullCompanyName;
            // Only blank fields on the existing partner are filled, so data already there is kept.
            // Name, EntityType, PartnerOrigin, Place and Note are left unchanged on an existing
            // partner.
            if (string.IsNullOrWhiteSpace(company.Email) && !string.IsNullOrWhiteSpace(Email))
                company.Email = Email;
            if (string.IsNullOrWhiteSpace(company.PhoneNumber) && !string.IsNullOrWhiteSpace(PhoneNumber))
                company.PhoneNumber = PhoneNumber;
            if (string.IsNullOrWhiteSpace(company.MobilePhoneNumber) && !string.IsNullOrWhiteSpace(MobilePhoneNumber))
                company.MobilePhoneNumber = MobilePhoneNumber;
            // Address and City are trimmed when copied onto an existing partner, unlike the copies
            // made into a new one.
            if (string.IsNullOrWhiteSpace(company.Address) && !string.IsNullOrWhiteSpace(Address))
                company.Address = Address.Trim();
            if (company.Country == null && Country != null)
                company.Country = Country;
            if (company.County == null && County != null)
                company.County = County;
            if (company.PostalCode == null && PostalCode != null)
                company.PostalCode = PostalCode;
            if (string.IsNullOrWhiteSpace(company.City) && !string.IsNullOrWhiteSpace(City))
                company.City = City.Trim();
            if (string.IsNullOrWhiteSpace(company.RegistrationNumber) && !string.IsNullOrWhiteSpace(RegistrationNumber))
                company.RegistrationNumber = RegistrationNumber;
        }

        // This links the lead to the partner through the Company-Leads association, which is the
        // link the duplicate check above queries.
        CustomerCompany = company;
        // Uses the local time of the running process, not UTC.
        ConvertedOn = DateTime.Now;
        // When conversion started from OnSaving, the status is already Won and nothing changes;
        // otherwise this assignment completes the transition.
        Status = LeadStatus.Won;

        // --- Prijenos kontakata s Leada na partnera (deduplikacija i spajanje uloga) ---
        var existingContactsByName = new Dictionary<string, CompanyContact>(StringComparer.OrdinalIgnoreCase);

        // Iterates a snapshot of the lead's contacts and leaves them on the lead, so the partner
        // receives new or merged CompanyContact records rather than the same objects.
        foreach (LeadContact leadContact in Contacts.ToList())
        {
            // A contact without a name cannot be matched, so it is skipped and not carried over.
            if (string.IsNullOrWhiteSpace(leadContact.FullName)) continue;
            // The trimmed name is the matching key and is compared without regard to case, so two
            // lead contacts whose names differ only in case or surrounding spaces end up as one
            // partner contact.
            string normalizedName = leadContact.FullName.Trim();

            // Provjeravamo cache identificiranih jedinstvenih kontakata (Deduplication in batch)
            if (!existingContactsByName.TryGetValue(normalizedName, out var matchingContact))
            {
                // Provjeravamo IN-MEMORY kolekciju partnera
                matchingContact = company.Contacts.FirstOrDefault(c => string.Equals(c.FullName?.Trim(), normalizedName, StringComparison.OrdinalIgnoreCase));
            }

            // When there is no match in this batch or among the partner's contacts, a new
            // non-primary contact is created for the partner.
            if (matchingContact == null)
            {
                matchingContact = new CompanyContact(Session)
                {
                    Company = company,
                    FullName = normalizedName,
                    RoleOrPosition = leadContact.RoleOrPosition,
                    Email = leadContact.Email,
                    PhoneNumber = leadContact.PhoneNumber,
                    MobilePhoneNumber = leadContact.MobilePhoneNumber,
                    ImportedFromRegistry = leadContact.ImportedFromRegistry,
                    IsPrimaryContact = false,
                    Note = leadContact.Note
                };
            }
            else
            {
                // Kontakt je identificiran: spajamo uloge
                matchingContact.RoleOrPosition = MergeRoles(matchingContact.RoleOrPosition, leadContact.RoleOrPosition);

                // Popunjavamo prazna polja i oznaku uvoza iz registra
                if (string.IsNullOrWhiteSpace(matchingContact.Email))
                    matchingContact.Email = leadContact.Email;
                // Only blank phone and e-mail fields are filled, and a field stays blank if the
                // lead contact's value is blank too; the existing Note is not touched.
                if (string.IsNullOrWhiteSpace(matchingContact.PhoneNumber))
                    matchingContact.PhoneNumber = leadContact.PhoneNumber;
                if (string.IsNullOrWhiteSpace(matchingContact.MobilePhoneNumber))
                    matchingContact.MobilePhoneNumber = leadContact.MobilePhoneNumber;
                // A merge only ever sets the registry flag and never clears it.
                if (leadContact.ImportedFromRegistry)
                    matchingContact.ImportedFromRegistry = true;
            }

            // Ažuriranje in-memory cache identifikacije za ostale Lead kontakte u batchu
            existingContactsByName[normalizedName] = matchingContact;
        }
    }

    // Combines two semicolon-separated role lists into one without duplicates, keeping the first
    // spelling and the order of appearance. For example, "Director; Board member" merged with
    // "director;Proxy" gives "Director; Board member; Proxy".
    private static string? MergeRoles(string? existingRoles, string? newRoles)
    {
        var roles = new List<string>();
        // Existing roles are read first, so their spelling wins over the lead contact's.
        foreach (var input in new[] { existingRoles, newRoles })
        {
            if (!string.IsNullOrWhiteSpace(input))
            {
                // Blank segments, such as those produced by ";;" or a trailing ";", are dropped.
                var parsed = input.Split(';').Select(r => r.Trim()).Where(r => r.Length > 0);
                foreach (var role in parsed)
                {
                    // The case-insensitive Contains check removes duplicates while keeping
                    // insertion order.
                    if (!roles.Contains(role, StringComparer.OrdinalIgnoreCase))
                        roles.Add(role);
                }
            }
        }
        // Returns null rather than an empty string when neither input holds a role, so the
        // contact's role field stays empty.
        return roles.Count > 0 ? string.Join("; ", roles) : null;
    }

    // Collects every missing field first and throws one message that lists them all, and only then
    // checks the domestic OIB format.
    public void ValidateMandatoryFieldsForCompanyConversion()
    {
        var missingFields = new List<string>();

        if (string.IsNullOrWhiteSpace(Name))
            missingFields.Add("Naziv tvrtke / Ime i prezime kupca");
        
        if (string.IsNullOrWhiteSpace(Oib))
            missingFields.Add("OIB");
        
        if (string.IsNullOrWhiteSpace(Address))
            missingFields.Add("Adresa");
        
        // Country, County and City are required here, but PostalCode and Place are not.
        if (Country == null)
            missingFields.Add("Država");
        
        if (County == null)
            missingFields.Add("Županija");
        
        if (string.IsNullOrWhiteSpace(City))
            missingFields.Add("Grad");

        // For example, a lead with no Address and no County gets a single message naming both
        // fields.
        if (missingFields.Count > 0)
        {
            throw new UserFriendlyException(
                $"Za prebacivanje Leada u kupca (Status = Akvizirano) svi obavezni podaci za tablicu Kupac moraju biti popunjeni!\n" +
                $"Nedostaju sljedeća polja: {string.Join(", ", missingFields)}."
            );
        }

        // Reached only when every required field is present. Non-domestic partners skip the format
        // check, so any non-blank tax number or placeholder passes.
        if (PartnerOrigin == PartnerOrigin.Domestic && !OibValidator.IsValidOib(Oib))
        {
            throw new UserFriendlyException($"Uneseni OIB ('{Oib}') nije ispravan prema normi ISO 7064 (MOD 11, 10) za tuzemnog partnera!");
        }
    }

    // Sigurnosna provera polja OIB za tip 'Won'
    [Browsable(false)]
    [RuleFromBoolProperty("Lead_Won_RequiresOib", DefaultContexts.Save, "Za prebacivanje Leada u kupca (Status = Akvizirano) obavezno morate unijeti OIB broj!")]
    public bool IsOibProvidedWhenWon
    {
        // Backs the Lead_Won_RequiresOib save rule; any lead that is not Won passes.
        get
        {
            if (Status != LeadStatus.Won) return true;
            return !string.IsNullOrWhiteSpace(Oib);
        }
    }

    // Subject is also the default display property, shown wherever a lead is referenced.
    [XafDisplayName("Naziv prilike / Upit"), RuleRequiredField(DefaultContexts.Save), Size(200), Index(0)]
    public string Subject
    {
        get => _subject;
        set => SetPropertyValue(nameof(Subject), ref _subject, value);
    }
    private string _subject;

    // ImmediatePostData posts a status change at once, so the mapped Probability and the
    // status-dependent visibility of the lost-reason fields refresh while the user edits.
    [XafDisplayName("Status prilike"), ImmediatePostData, Index(1)]
    public LeadStatus Status
    {
        get => _status;
        set => SetPropertyValue(nameof(Status), ref _status, value);
    }
    private LeadStatus _status;

    [XafDisplayName("Poslovno područje (Pipeline)"), Index(2)]
    public CyledorBusinessSegment BusinessSegment
    {
        get => _businessSegment;
        set => SetPropertyValue(nameof(BusinessSegment), ref _businessSegment, value);
    }
    private CyledorBusinessSegment _businessSegment;

    [XafDisplayName("Odgovorna osoba"), Index(3)]
    public Employee AssignedTo
    {
        get => _assignedTo;
        set => SetPropertyValue(nameof(AssignedTo), ref _assignedTo, value);
    }
    private Employee _assignedTo;

    // ImmediatePostData lets WeightedRevenue refresh as soon as the value changes.
    [XafDisplayName("Procijenjena vrijednost (€)"), ModelDefault("DisplayFormat", "{0:N2} €"), ImmediatePostData, Index(4)]
    public decimal EstimatedValue
    {
        get => _estimatedValue;
        set => SetPropertyValue(nameof(EstimatedValue), ref _estimatedValue, value);
    }
    private decimal _estimatedValue;

    // The save rule keeps the value between 0 and 100, which the percentage division in
    // WeightedRevenue relies on.
    [XafDisplayName("Vjerojatnost (%)"), ModelDefault("DisplayFormat", "{0:N0} %"), RuleRange(DefaultContexts.Save, 0, 100), ImmediatePostData, Index(5)]
    public decimal Probability
    {
        get => _probability;
        set => SetPropertyValue(nameof(Probability), ref _probability, value);
    }
    private decimal _probability;

    // Computed from the alias rather than stored, and usable in criteria and sorting. For example,
    // EstimatedValue 20000 with Probability 25 gives 20000 × 0.25 = 5000.
    [XafDisplayName("Ponderirani očekivani prihod (€)"), ModelDefault("DisplayFormat", "{0:N2} €"), PersistentAlias("EstimatedValue * (Probability / 100m)"), Index(6)]
    public decimal WeightedRevenue => Convert.ToDecimal(EvaluateAlias(nameof(WeightedRevenue)));

    [XafDisplayName("Izvor upita"), Index(7)]
    public LeadSource Source
    {
        get => _source;
        set => SetPropertyValue(nameof(Source), ref _source, value);
    }
    private LeadSource _source;

    [XafDisplayName("Vrsta klijenta"), ImmediatePostData, Index(8)]
    public PartnerEntityType EntityType
    {
        get => _entityType;
        set => SetPropertyValue(nameof(EntityType), ref _entityType, value);
    }
    private PartnerEntityType _entityType;

    [XafDisplayName("Naziv tvrtke / Ime i prezime kupca"), RuleRequiredField(DefaultContexts.Save), Size(200), Index(9)]
    public string Name
    {
        get => _name;
        set => SetPropertyValue(nameof(Name), ref _name, value);
    }
    private string _name;

    // Hidden in the detail view unless EntityType is Company.
    [XafDisplayName("Puni naziv tvrtke"), ToolTip("Puni službeni naziv poslovnog subjekta prema registru."), Size(500),
     Appearance("HideFullCompanyNameForIndividuals", Criteria = "EntityType != 'Company'", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide, Context = "DetailView")]
    public string FullCompanyName
    {
        get => _fullCompanyName;
        set => SetPropertyValue(nameof(FullCompanyName), ref _fullCompanyName, value);
    }
    private string? _fullCompanyName;

    // No format check happens on assignment; the value is validated in IsDomesticOibValid and in
    // ValidateMandatoryFieldsForCompanyConversion.
    [XafDisplayName("OIB/Porezni broj"), Size(50), Index(10)]
    public string? Oib
    {
        get => _oib;
        set => SetPropertyValue(nameof(Oib), ref _oib, value);
    }
    private string? _oib;

    [XafDisplayName("Registracijski broj (MBS)"), ToolTip("Registracijski broj poslovnog subjekta u nacionalnom registru. Za hrvatske tvrtke koristi se MBS."), Size(50)]
    public string? RegistrationNumber
    {
        get => _registrationNumber;
        set => SetPropertyValue(nameof(RegistrationNumber), ref _registrationNumber, value);
    }
    private string? _registrationNumber;

    [XafDisplayName("Podrijetlo partnera"), Index(11)]
    public PartnerOrigin PartnerOrigin
    {
        get => _partnerOrigin;
        set => SetPropertyValue(nameof(PartnerOrigin), ref _partnerOrigin, value);
    }
    private PartnerOrigin _partnerOrigin;

    [XafDisplayName("E-mail"), Size(100), Index(14)]
    public string? Email
    {
        get => _email;
        set => SetPropertyValue(nameof(Email), ref _email, value);
    }
    private string? _email;

    [XafDisplayName("Telefon"), ToolTip("Telefon")]
    public string? PhoneNumber
    {
        get => _PhoneNumber;
        set => SetPropertyValue(nameof(PhoneNumber), ref _PhoneNumber, value);
    }
    private string? _PhoneNumber;
    [XafDisplayName("Mobilni telefon"), ToolTip("Mobilni telefon")]
    public string? MobilePhoneNumber
    {
        get => _MobilePhoneNumber;
        set => SetPropertyValue(nameof(MobilePhoneNumber), ref _MobilePhoneNumber, value);
    }
    private string? _MobilePhoneNumber;
    
    [XafDisplayName("Adresa"), Size(250), Index(16)]
    public string? Address
    {
        get => _address;
        set => SetPropertyValue(nameof(Address), ref _address, value);
    }
    private string? _address;

    [ImmediatePostData, XafDisplayName("Država"), Index(17)]
    public Country? Country
    {
        get => _country;
        set => SetPropertyValue(nameof(Country), ref _country, value);
    }
    private Country? _country;

    
    // The lookup offers only the counties of the selected Country, and PostalCode in turn offers
    // only the postal codes of the selected County.
    [XafDisplayName("Županija"), DataSourceProperty("Country.Counties"), ImmediatePostData, Index(18)]
    public County? County
    {
        get => _county;
        set => SetPropertyValue(nameof(County), ref _county, value);
    }
    private County? _county;
    
    // Choosing a value triggers OnChanged, which fills City and Place.
    [XafDisplayName("Poštanski broj"), DataSourceProperty("County.PostalCodes"), ImmediatePostData, Index(19)]
    public PostalCode? PostalCode
    {
        get => _postalCode;
        set => SetPropertyValue(nameof(PostalCode), ref _postalCode, value);
    }
    private PostalCode? _postalCode;

    [XafDisplayName("Mjesto/Naselje"), Size(255), Index(20)]
    public string? Place
    {
        get => _place;
        set => SetPropertyValue(nameof(Place), ref _place, value);
    }
    private string? _place;

    [XafDisplayName("Grad"), Size(150), Index(21)]
    public string? City
    {
        get => _city;
        set => SetPropertyValue(nameof(City), ref _city, value);
    }
    private string? _city;

    // This is the lead side of the Company-Leads association; ConvertLeadToCustomer sets it, and
    // OnSaving uses its null state to decide whether to convert.
    [XafDisplayName("Povezani kupac (Company)"), Association("Company-Leads"), ImmediatePostData, Index(22)]
    public Company CustomerCompany
    {
        get => _customerCompany;
        set => SetPropertyValue(nameof(CustomerCompany), ref _customerCompany, value);
    }
    private Company _customerCompany;

    // Read-only in the UI; within this class only ConvertLeadToCustomer assigns it.
    [XafDisplayName("Datum akvizicije"), ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}"), ModelDefault("AllowEdit", "False"), Index(23)]
    public DateTime? ConvertedOn
    {
        get => _convertedOn;
        set => SetPropertyValue(nameof(ConvertedOn), ref _convertedOn, value);
    }
    private DateTime? _convertedOn;

    [XafDisplayName("Očekivani datum akvizicije"), ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}"), Index(24)]
    public DateTime? ExpectedConversionOn
    {
        get => _expectedConversionOn;
        set => SetPropertyValue(nameof(ExpectedConversionOn), ref _expectedConversionOn, value);
    }
    private DateTime? _expectedConversionOn;

    [XafDisplayName("Opis upita i napomena"), Size(2000), Index(25)]
    public string? Note
    {
        get => _note;
        set => SetPropertyValue(nameof(Note), ref _note, value);
    }
    private string? _note;

    [XafDisplayName("Zadaci i aktivnosti"), Association("Lead-Tasks")]
    public XPCollection<LeadTask> Tasks => GetCollection<LeadTask>();

    // Relacija prema zbirci više kontakta s agregacijom (Composition)
    [XafDisplayName("Kontakt osobe"), Association("Lead-Contacts"), Aggregated]
    public XPCollection<LeadContact> Contacts => GetCollection<LeadContact>();

    // Required only when Status is Lost, and hidden in the detail view for every other status.
    [XafDisplayName("Razlog gubitka prilike"), RuleRequiredField("Lead_LostReasonObj_Required", DefaultContexts.Save, TargetCriteria = "Status = 'Lost'", CustomMessageTemplate = "Obavezno unesite razlog gubitka prodajne prilike!"), Appearance("HideLostReasonObj", Criteria = "Status != 'Lost'", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide, Context = "DetailView")]
    [Appearance("HideLostReasonObj_DetailView", Criteria = "Status != 'Lost'", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide, Context = "DetailView")]
    public LostReason? LostReasonObj
    {
        get => _lostReasonObj;
        set => SetPropertyValue(nameof(LostReasonObj), ref _lostReasonObj, value);
    }
    private LostReason? _lostReasonObj;

    // The lookup offers only active teams whose TeamType is SalesAndCrm.
    [XafDisplayName("Prodajni tim"), DataSourceCriteria("TeamType = ##Enum#cydevex.Module.Code.HR.TeamType,SalesAndCrm# AND IsActive = true")]
    public Team? SalesTeam
    {
        get => _salesTeam;
        set => SetPropertyValue(nameof(SalesTeam), ref _salesTeam, value);
    }
    private Team? _salesTeam;

    [XafDisplayName("Prioritet")]
    public LeadPriority Priority
    {
        get => _priority;
        set => SetPropertyValue(nameof(Priority), ref _priority, value);
    }
    private LeadPriority _priority;

    // Free-text companion to LostReasonObj; it is shown only for lost leads and is not required.
    [XafDisplayName("Razlog gubitka napomena"), Size(500), Index(26), Appearance("HideLostReason", Criteria = "Status != 'Lost'", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide, Context = "DetailView")]
    public string? LostReason
    {
        get => _lostReason;
        set => SetPropertyValue(nameof(LostReason), ref _lostReason, value);
    }
    private string? _lostReason;

    [XafDisplayName("Oznake (Tagovi)"), Association("Lead-Tags")]
    public XPCollection<LeadTag> Tags => GetCollection<LeadTag>();
}
