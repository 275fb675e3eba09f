/*
 * Persists a business partner record with identity, address, supplier-approval and contact data,
 * and owns aggregated certificates, contacts, projects and purchase orders. OnChanged keeps
 * derived state in step. Any change to address, postal code, city or place rebuilds FullAddress,
 * and choosing a postal code copies its city and place. Editing name, OIB, address or city outside
 * a save drops MinimaxSyncStatus from SyncedApi or Exported back to NotSynced. The Country and
 * County setters cascade downward, clearing a lower level that no longer belongs to the new upper
 * one, while the DataSourceProperty attributes on County and PostalCode limit each lookup to the
 * chosen parent's children. A save rule checks the OIB checksum for domestic partners only, and
 * two class-level appearance rules in CompanyEvaluation_ListView color rows red when
 * SupplierNextReview is past and orange when it falls within the next 30 days.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Templates;
using DevExpress.ExpressApp.Utils;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.Code.Attributes;
using cydevex.Module.BusinessObjects.Purchasing;
using cydevex.Module.BusinessObjects.PM;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.CRM;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Code.Purchasing;

namespace cydevex.Module.BusinessObjects.CRM {

    [Appearance("SupplierReview_Overdue", AppearanceItemType = "ViewItem", TargetItems = "*",
        Criteria = "Not IsNull(SupplierNextReview) AND SupplierNextReview < LocalDateTimeToday()",
        BackColor = "Red", FontColor = "White", FontStyle = DevExpress.Drawing.DXFontStyle.Bold,
        Context = "CompanyEvaluation_ListView")]
    [Appearance("SupplierReview_DueSoon", AppearanceItemType = "ViewItem", TargetItems = "*",
        Criteria = "Not IsNull(SupplierNextReview) AND SupplierNextReview >= LocalDateTimeToday() AND SupplierNextReview <= AddDays(LocalDateTimeToday(), 30)",
        BackColor = "Orange", FontColor = "Black", FontStyle = DevExpress.Drawing.DXFontStyle.Bold,
        Context = "CompanyEvaluation_ListView")]
    [NavigationItem("CRM")]
    [Persistent("CRM_Company")]
    public partial class Company : cydevexBaseObject {

        #region Constructors
        /// <summary>
        /// XPO creates and loads instances through this Session constructor, so defaults for new
        /// records are set in AfterConstruction rather than here.
        /// </summary>
        public Company(Session session)
            : base(session) {
        }

        /// <summary>
        /// XPO calls AfterConstruction only for newly created objects, not for ones loaded from the
        /// database, so these defaults never overwrite stored values. Because a new partner starts
        /// as Domestic, the OIB checksum rule applies to it until its origin is changed.
        /// </summary>
        public override void AfterConstruction() {
            base.AfterConstruction();
            PartnerOrigin = PartnerOrigin.Domestic;  // Inicijaliziraj tuzemnost
            // A new partner starts as NotSynced; OnChanged later only demotes SyncedApi or
            // Exported, so edits leave every other status as it is.
            MinimaxSyncStatus = Code.Minimax.SyncStatus.NotSynced;
        }
        #endregion Constructors

        #region Validations

        /// <summary>
        /// Dinamička XAF validacija koja se izvršava tijekom OnSaving. 
        /// Vraća true ako partner NIJE Domestic (npr. stranac i OIB nije obavezan),
        /// te ako je partner Domestic i uneseni OIB zadovoljava ISO 7064 MOD 11, 10 algoritam.
        /// </summary>
        [Browsable(false)]
        [RuleFromBoolProperty("Company_DomesticOib_IsValid", DefaultContexts.Save,
            "Uneseni OIB za tuzemnog partnera nije ispravan (mora sadržavati 11 znamenki prema ISO 7064, MOD 11, 10)!",
            UsedProperties = "Oib")]
        public bool IsDomesticOibValid {
            // Returning true means "no error", so the rule fails only for a domestic partner whose
            // non-blank OIB is rejected by OibValidator. Any origin other than Domestic passes
            // with any value. A domestic partner with a blank OIB also passes here and is caught
            // by RuleRequiredField on Oib instead.
            get {
                if (PartnerOrigin != PartnerOrigin.Domestic) {
                    return true;
                }

                // If OIB is empty, the required rule will handle it
                if (string.IsNullOrWhiteSpace(Oib)) {
                    return true;
                }

                // Reached only for domestic partners with a non-blank value; the string is passed
                // exactly as entered, without trimming.
                return OibValidator.IsValidOib(Oib);
            }
        }
        #endregion Validations

        #region Event Handlers

        /// <summary>
        /// Runs after each change raised by SetPropertyValue, including the nested changes this
        /// method causes itself: setting City and Place from a postal code re-enters here and
        /// rebuilds FullAddress with the new values.
        /// </summary>
        protected override void OnChanged(string propertyName, object oldValue, object newValue) {
            base.OnChanged(propertyName, oldValue, newValue);

            if (propertyName == nameof(Address) || propertyName == nameof(PostalCode) || propertyName == nameof(City) || propertyName == nameof(Place)) {
                // The list order fixes the output order: address, postal code number, place, city.
                // Blank or null parts are dropped and the remaining ones are trimmed.
                var parts = new List<string> { Address, PostalCode?.Code, Place, City }
                    .Where(p => !string.IsNullOrWhiteSpace(p))
                    .Select(p => p.Trim()); // Trim boilerplate spaces

                // The case-insensitive Distinct removes a place that repeats the city. For
                // example, "Main Street 1", "10000", "Split" and "SPLIT" give "Main Street 1,
                // 10000, Split". When every part is blank, FullAddress becomes an empty string.
                var distinctParts = new List<string>(parts.Distinct(StringComparer.OrdinalIgnoreCase));

                FullAddress = string.Join(", ", distinctParts);
            }

            // Clearing the postal code leaves City and Place as they were; only choosing a code
            // overwrites them, replacing anything typed by hand. FullAddress was built above from
            // the old city and place, and the nested OnChanged calls from these two assignments
            // rebuild it.
            if (propertyName == nameof(PostalCode) && PostalCode != null) {
                City = PostalCode?.City;
                Place = PostalCode?.Place;
            }
            // Promjena naziva, OIB-a, adrese ili grada resetira sync na NotSynced (osim tijekom spremanja)
            if (!IsSaving) {
                // The !IsSaving guard keeps changes made during the save itself from undoing a
                // sync status. Only Name, Oib, Address and City trigger the reset. A postal code
                // change still resets it indirectly whenever it changes City.
                if (MinimaxSyncStatus == Code.Minimax.SyncStatus.SyncedApi || MinimaxSyncStatus == Code.Minimax.SyncStatus.Exported) {
                    if (propertyName == nameof(Name) || propertyName == nameof(Oib) || propertyName == nameof(Address) || propertyName == nameof(City)) {
                        MinimaxSyncStatus = Code.Minimax.SyncStatus.NotSynced;
                    }
                }
            }
        }

        #endregion Event Handlers

        private string _Name;
        [XafDisplayName("Naziv")]
        [RuleRequiredField]
        public string Name {
            get { return _Name; }
            set {
                SetPropertyValue(nameof(Name), ref _Name, value);

            }
        }

        /// <summary>
        /// Hidden in detail views whenever EntityType is anything other than Company; the stored
        /// value is kept while it is hidden.
        /// </summary>
        private string _fullCompanyName;
        [XafDisplayName("Puni naziv tvrtke")]
        [ToolTip("Puni službeni naziv poslovnog subjekta prema registru.")]
        [Size(500)]
        [Appearance("HideFullCompanyNameForIndividuals", Criteria = "EntityType != 'Company'", Visibility = ViewItemVisibility.Hide, Context = "DetailView")]
        public string FullCompanyName {
            get { return _fullCompanyName; }
            set {
                SetPropertyValue(nameof(FullCompanyName), ref _fullCompanyName, value);
            }
        }

        /// <summary>
        /// Required for every partner whatever its origin, while the checksum in IsDomesticOibValid
        /// applies only to domestic ones. Size 50 permits values longer than the 11 digits the rule
        /// expects for a domestic OIB.
        /// </summary>
        private string _Oib;
        [XafDisplayName("OIB/Porezni broj")]
        [Index(1)]
        [Size(50)]
        [RuleRequiredField]
        public string Oib {
            get { return _Oib; }
            set {
                SetPropertyValue(nameof(Oib), ref _Oib, value);
            }
        }

        private string _registrationNumber;
        [XafDisplayName("Registracijski broj (MBS)")]
        [ToolTip("Registracijski broj poslovnog subjekta u nacionalnom registru. Za hrvatske tvrtke koristi se MBS.")]
        [Size(50)]
        public string RegistrationNumber {
            get { return _registrationNumber; }
            set {
                SetPropertyValue(nameof(RegistrationNumber), ref _registrationNumber, value);
            }
        }

        /// <summary>
        /// The setter has no side effects; the validity rule reads this value only when the object
        /// is saved.
        /// </summary>
        private PartnerOrigin _PartnerOrigin;
        [XafDisplayName("Podrijetlo partnera")]
        [ToolTip("Tuzemni ili inozemni partner.")]
        public PartnerOrigin PartnerOrigin {
            get { return _PartnerOrigin; }
            set {
                SetPropertyValue(nameof(PartnerOrigin), ref _PartnerOrigin, value);
            }
        }

        private string _Email;
        [XafDisplayName("E-mail")]
        [ToolTip("Službena e-mail adresa.")]
        [Index(2)]
        [Size(100)]
        public string Email {
            get { return _Email; }
            set {
                SetPropertyValue(nameof(Email), ref _Email, value);
            }
        }

        /// <summary>
        /// Changing the address rebuilds FullAddress and, for a synced partner, resets
        /// MinimaxSyncStatus through OnChanged.
        /// </summary>
        private string _Address;
        [XafDisplayName("Adresa")]
        [ToolTip("Adresa tvrtke.")]
        [RuleRequiredField]
        public string Address {
            get { return _Address; }
            set {
                SetPropertyValue(nameof(Address), ref _Address, value);
            }
        }

        /// <summary>
        /// ImmediatePostData sends the choice to the object as soon as it is picked, so the cascade
        /// below runs and the County lookup refreshes at once.
        /// </summary>
        private Country _Country;
        [ImmediatePostData]
        [XafDisplayName("Država")]
        [RuleRequiredField]
        public Country Country {
            get { return _Country; }
            set {
                SetPropertyValue(nameof(Country), ref _Country, value);
                // Skipped during loading and saving so that stored County and PostalCode values
                // are not cleared while XPO fills or persists the object.
                if (!IsLoading && !IsSaving) {
                    if (Country == null) {
                        County = null;
                        PostalCode = null;
                    }
                    else if (County != null && County.Country != value) {
                        County = null;
                        PostalCode = null;
                    }
                }
            }
        }

        private County _County;
        [XafDisplayName("Županija")]
        [ToolTip("Županija.")]
        [DataSourceProperty(nameof(Country) + "." + nameof(Country.Counties))]
        [ImmediatePostData]
        [RuleRequiredField]
        public County County {
            get { return _County; }
            set {
                SetPropertyValue(nameof(County), ref _County, value);
                // Uses the same guard as Country: a postal code survives only if it belongs to the
                // new county.
                if (!IsLoading && !IsSaving) {
                    if (County == null) {
                        PostalCode = null;
                    }
                    else if (PostalCode != null && PostalCode.County != value) {
                        PostalCode = null;
                    }
                }
            }
        }

        /// <summary>
        /// The setter has no logic of its own. Its effects on City, Place and FullAddress come from
        /// OnChanged. Unlike City, it is not required.
        /// </summary>
        private PostalCode _PostalCode;
        [XafDisplayName("Poštanski broj")]
        [ToolTip("Poštanski broj tvrtke.")]
        [DataSourceProperty(nameof(County) + "." + nameof(County.PostalCodes))]
        [ImmediatePostData]
        public PostalCode PostalCode {
            get { return _PostalCode; }
            set {
                SetPropertyValue(nameof(PostalCode), ref _PostalCode, value);
            }
        }

        /// <summary>
        /// Filled from the postal code when one is chosen and still editable afterwards; it is part
        /// of FullAddress.
        /// </summary>
        private string _Place;
        [XafDisplayName("Mjeso/Naselje")]
        [ToolTip("Mjesto ili naselje tvrtke.")]
        [Size(255)]
        public string Place {
            get { return _Place; }
            set {
                SetPropertyValue(nameof(Place), ref _Place, value);
            }
        }

        /// <summary>
        /// Required on save. It is normally filled from the postal code but accepts free text, and
        /// changing it can reset the sync status.
        /// </summary>
        private string _City;
        [XafDisplayName("Grad")]
        [ToolTip("Grad tvrtke.")]
        [RuleRequiredField]
        public string City {
            get { return _City; }
            set {
                SetPropertyValue(nameof(City), ref _City, value);
            }
        }

        /// <summary>
        /// Hidden from views and rewritten by OnChanged whenever one of its four sources changes,
        /// so a direct assignment lasts only until the next address edit.
        /// </summary>
        private string _FullAddress;
        [XafDisplayName("Puna adresa")]
        [Browsable(false)]
        [Size(500)]
        public string FullAddress {
            get { return _FullAddress; }
            set {
                SetPropertyValue(nameof(FullAddress), ref _FullAddress, value);
            }
        }

        /// <summary>
        /// Not aggregated, so evaluations are not deleted with the company, unlike certificates,
        /// contacts, projects and purchase orders.
        /// </summary>
        [XafDisplayName("Evaluacije")]
        [Association("Company-Evaluations")]
        public XPCollection<SupplierEvaluation> Evaluations {
            get { return GetCollection<SupplierEvaluation>(nameof(Evaluations)); }
        }

        /// <summary>
        /// Drives the visibility of FullCompanyName in detail views.
        /// </summary>
        private PartnerEntityType _entityType;
        [XafDisplayName("Vrsta subjekta")]
        [Index(0)]
        public PartnerEntityType EntityType {
            get { return _entityType; }
            set {
                SetPropertyValue(nameof(EntityType), ref _entityType, value);
            }
        }

        private ProcurementCategory _Category;
        [XafDisplayName("Kategorija")]
        public ProcurementCategory Category {
            get { return _Category; }
            set {
                SetPropertyValue(nameof(Category), ref _Category, value);
            }
        }

        private bool _IsSupplier;
        [XafDisplayName("Je dobavljač")]
        public bool IsSupplier {
            get { return _IsSupplier; }
            set {
                SetPropertyValue(nameof(IsSupplier), ref _IsSupplier, value);
            }
        }

        private bool _IsCustomer;
        [XafDisplayName("Je kupac")]
        public bool IsCustomer {
            get { return _IsCustomer; }
            set {
                SetPropertyValue(nameof(IsCustomer), ref _IsCustomer, value);
            }
        }

        private ApprovedSupplierType _SupplierStatus;
        [XafDisplayName("Status dobavljača")]
        public ApprovedSupplierType SupplierStatus {
            get { return _SupplierStatus; }
            set {
                SetPropertyValue(nameof(SupplierStatus), ref _SupplierStatus, value);
            }
        }

        private DateTime? _SupplierApprovedOn;
        [XafDisplayName("Datum odobrenja dobavljača")]
        public DateTime? SupplierApprovedOn {
            get { return _SupplierApprovedOn; }
            set {
                SetPropertyValue(nameof(SupplierApprovedOn), ref _SupplierApprovedOn, value);
            }
        }

        /// <summary>
        /// Read by the class-level appearance rules in CompanyEvaluation_ListView: a date before
        /// today gives red, today through today plus 30 days gives orange, and null gives neither.
        /// For example, a date 30 days ahead is orange, while one 31 days ahead is not highlighted.
        /// </summary>
        private DateTime? _SupplierNextReview;
        [XafDisplayName("Datum sljedeće revizije dobavljača")]
        public DateTime? SupplierNextReview {
            get { return _SupplierNextReview; }
            set {
                SetPropertyValue(nameof(SupplierNextReview), ref _SupplierNextReview, value);
            }
        }

        /// <summary>
        /// Shown with two decimals, so 4.5 displays as 4.50. It is stored as entered; nothing in
        /// this class derives it from Evaluations.
        /// </summary>
        private decimal _LastScore;
        [XafDisplayName("Zadnja ocjena")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [DocumentSignatureProperty]
        public decimal LastScore {
            get { return _LastScore; }
            set {
                SetPropertyValue(nameof(LastScore), ref _LastScore, value);
            }
        }

        private PaymentTerm _PrimarySupplierTerm;
        [XafDisplayName("Primarni uvjeti dobavljača")]
        public PaymentTerm PrimarySupplierTerm {
            get { return _PrimarySupplierTerm; }
            set {
                SetPropertyValue(nameof(PrimarySupplierTerm), ref _PrimarySupplierTerm, value);
            }
        }

        /// <summary>
        /// Aggregated, so certificates are owned by the company, deleted with it and edited inside
        /// its detail view.
        /// </summary>
        [XafDisplayName("Certifikati")]
        [Association("Company-Certificates"), Aggregated]
        public XPCollection<CompanyCertificate> Certificates {
            get { return GetCollection<CompanyCertificate>(nameof(Certificates)); }
        }

        private string _Note;
        [XafDisplayName("Napomena")]
        [Size(1000)]
        public string Note {
            get { return _Note; }
            set { SetPropertyValue(nameof(Note), ref _Note, value); }
        }

        private string _PhoneNumber;
        [XafDisplayName("Telefon")]
        [ToolTip("Telefon")]
        public string PhoneNumber {
            get { return _PhoneNumber; }
            set {
                SetPropertyValue(nameof(PhoneNumber), ref _PhoneNumber, value);
            }
        }

        private string _MobilePhoneNumber;
        [XafDisplayName("Mobilni telefon")]
        [ToolTip("Mobilni telefon")]
        public string MobilePhoneNumber {
            get { return _MobilePhoneNumber; }
            set {
                SetPropertyValue(nameof(MobilePhoneNumber), ref _MobilePhoneNumber, value);
            }
        }

        /// <summary>
        /// Aggregated: deleting a company also deletes its projects.
        /// </summary>
        [XafDisplayName("Projekti")]
        [Association("Company-Projects"), Aggregated]
        public XPCollection<Project> Projects {
            get { return GetCollection<Project>(nameof(Projects)); }
        }

        /// <summary>
        /// Aggregated: deleting a company also deletes its purchase orders.
        /// </summary>
        [XafDisplayName("Narudžbenice")]
        [Association("Company-PurchaseOrders"), Aggregated]
        public XPCollection<PurchaseOrder> PurchaseOrders {
            get { return GetCollection<PurchaseOrder>(nameof(PurchaseOrders)); }
        }

        /// <summary>
        /// Aggregated: contacts are owned by the company and removed with it.
        /// </summary>
        [XafDisplayName("Kontakt osobe")]
        [Association("Company-Contacts"), Aggregated]
        public XPCollection<CompanyContact> Contacts {
            get { return GetCollection<CompanyContact>(nameof(Contacts)); }
        }

        /// <summary>
        /// Not aggregated, so leads outlive the deletion of their company.
        /// </summary>
        [XafDisplayName("Prodajne prilike (Leads)")]
        [Association("Company-Leads")]
        public XPCollection<Lead> Leads {
            get { return GetCollection<Lead>(nameof(Leads)); }
        }
    }
}
