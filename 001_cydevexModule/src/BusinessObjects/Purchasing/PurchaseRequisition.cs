/*
 * Defines a persisted purchase requisition and its line items, stored through XPO and shown in XAF
 * views. A new requisition starts as a draft dated today, for non-project procurement, with the
 * current user as requester. Choosing a requester copies that employee's department into the
 * header. On save, a requisition that has left draft and has no number gets one from a sequence,
 * prefixed from purchasing settings. Each item keeps Total as quantity times unit price and pushes
 * the sum to its parent's Total through UpdateTotal. Picking an item looks up its latest
 * non-canceled purchase order line to prefill supplier or price.
 */
using cydevex.Module.BusinessObjects.Accounting;
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.Inventory;
using cydevex.Module.BusinessObjects.PM;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Code.Purchasing;
using cydevex.Module.Code.System;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System;
using System.Linq;

namespace cydevex.Module.BusinessObjects.Purchasing;

/// <summary>
/// The Appearance rule disables every item of the detail view once Status is anything but Draft.
/// Status is also read-only in the model, so only code moves a requisition on.
/// </summary>
[DefaultClassOptions]
[XafDisplayName("Zahtjevnica")]
[NavigationItem("Nabava")]
[VisibleInDashboards(true)]
[VisibleInReports(true)]

// Zaključavanje detalja po statusu
[Appearance("DisableRequisitionIfNotDraft", Criteria = "Status != 'Draft'", TargetItems = "*", Enabled = false, Context = "DetailView")]
[Persistent("Purchasing_PurchaseRequisition")]
public class PurchaseRequisition( Session session ) : cydevexBaseObject(session) {

    /// <summary>
    /// Backing fields for the properties below. Each setter goes through SetPropertyValue, which
    /// raises the change notification that OnChanged reacts to.
    /// </summary>
    private string _DocumentNumber;
    private RequisitionStatus _Status;
    private DateTime _RequestDate;
    private ProcurementType _ProcurementType;
    private ApplicationUser _Requester;
    private Department _Department;
    private CostCenter _CostCenter;
    private Project _Project;
    private string _Purpose;
    private string _Notes;
    private DateTime? _RequiredByDate;
    private decimal _Total;
    private string _DepartmentHeadHash;
    private string? _DepartmentHeadSignatureInfo;
    private DateTime? _DepartmentHeadApprovalDateAndTtime;
    private string _SpecialistHash;
    private string? _SpecialistSignatureInfo;
    private DateTime? _SpecialistApprovalDateAndTtime;
    private string _DirectorHash;
    private string? _DirectorSignatureInfo;
    private DateTime? _DirectorApprovalDateAndTtime;

    /// <summary>
    /// Runs only for newly created objects, not for ones loaded from the database. Because loading
    /// is not in progress here, assigning Requester also runs the department autofill in OnChanged.
    /// </summary>
    public override void AfterConstruction() {
        base.AfterConstruction();
        Status = RequisitionStatus.Draft;
        RequestDate = DateTime.Today;
        ProcurementType = ProcurementType.NonProject;

        // If no current user is found, Requester stays empty and the required-field rule blocks
        // saving until one is chosen.
        var user = UserHelper.GetCurrentUser(Session);
        if( user != null ) Requester = user;
    }

    protected override void OnChanged(string propertyName, object oldValue, object newValue) {
        base.OnChanged(propertyName, oldValue, newValue);
        // Skipped while loading or saving, so values read from or written to the database never
        // overwrite the department.
        if( IsLoading || IsSaving ) return;

        // Autopopunjavanje odjela u GLAVI kada se odabere tražitelj
        if( propertyName == "Requester" && Requester != null ) {
            // The employee is fetched with the user's Oid as its key. Department is filled only
            // when an Employee with that same key exists; otherwise it keeps its previous value.
            var requesterEmployee = Session.GetObjectByKey<Employee>(Requester.Oid);
            if( requesterEmployee != null ) Department = requesterEmployee.Department;
        }
    }

    protected override void OnSaving() {
        base.OnSaving();
        // A deleted requisition gets no number.
        if( IsDeleted ) return;

        // The number is assigned once, on the first save after leaving Draft. A draft saves with
        // an empty number; when it is saved as submitted it gets one; later saves keep it because
        // it is no longer empty. This branch runs only when the session has its own data layer.
        if( Session.DataLayer != null && Status != RequisitionStatus.Draft && string.IsNullOrEmpty(DocumentNumber) ) {
            // Dohvaćanje postavki kroz Singleton instancu
            var settings = Purchasing_Settings.GetInstance(Session);
            // A null, empty or whitespace prefix in settings falls back to "ZAHT".
            var prefix = string.IsNullOrWhiteSpace(settings.RequisitionPrefix) ? "ZAHT" : settings.RequisitionPrefix;

            DocumentNumber = SequenceGenerator.GenerateNextNumber(Session, SequenceDocumentType.PurchaseRequisition, prefix);
        }

        // In a session without its own data layer, an object still lacking a number is reloaded
        // from that session during saving.
        if( Session.DataLayer == null && string.IsNullOrEmpty(DocumentNumber) ) {
            Session.Reload(this);
        }
    }


    // --- GETERI I SETERI S VALIDACIJAMA ---

    [XafDisplayName("Broj zahtjevnice")]
    [Size(50), ModelDefault("AllowEdit", "False")]
    [Appearance("Req_DocNumber_Highlight", FontStyle = DevExpress.Drawing.DXFontStyle.Bold)]
    public string DocumentNumber {
        // Read-only in the UI; filled only by OnSaving.
        get => _DocumentNumber;
        set => SetPropertyValue(nameof(DocumentNumber), ref _DocumentNumber, value);
    }

    [XafDisplayName("Status")]
    [ModelDefault("AllowEdit", "False")]
    public RequisitionStatus Status {
        get => _Status;
        set => SetPropertyValue(nameof(Status), ref _Status, value);
    }

    [XafDisplayName("Datum zahtjeva")]
    [RuleRequiredField]
    public DateTime RequestDate {
        get => _RequestDate;
        set => SetPropertyValue(nameof(RequestDate), ref _RequestDate, value);
    }

    [XafDisplayName("Vrsta nabave")]
    [ImmediatePostData(true)]
    public ProcurementType ProcurementType {
        get => _ProcurementType;
        set {
            // SetPropertyValue returns true only on a real change, so Project is cleared only on
            // an actual switch to NonProject, and not during loading.
            if( SetPropertyValue(nameof(ProcurementType), ref _ProcurementType, value) ) {
                // Clear Project ako ova nije projektna nabava
                if( !IsLoading && value == ProcurementType.NonProject ) {
                    Project = null;
                }
            }
        }
    }

    /// <summary>
    /// ImmediatePostData commits the choice at once, so the department filled in OnChanged shows
    /// immediately in the view.
    /// </summary>
    [XafDisplayName("Tražitelj")]
    [RuleRequiredField]
    [ImmediatePostData]
    public ApplicationUser Requester {
        get => _Requester;
        set => SetPropertyValue(nameof(Requester), ref _Requester, value);
    }

    [XafDisplayName("Odjel")]
    [ToolTip("Ostavite prazno ako se radi o općim/režijskim troškovima tvrtke.")]
    public Department Department {
        // May stay null; the requester's department only prefills it.
        get => _Department;
        set => SetPropertyValue(nameof(Department), ref _Department, value);
    }

    [XafDisplayName("Mjesto troška")]
    public CostCenter CostCenter {
        get => _CostCenter;
        set => SetPropertyValue(nameof(CostCenter), ref _CostCenter, value);
    }

    /// <summary>
    /// Required on save only when ProcurementType is Project, and hidden when it is NonProject. The
    /// ProcurementType setter also clears it on that switch.
    /// </summary>
    [XafDisplayName("Projekt")]
    [Association("Project-PurchaseRequisitions")]
    [RuleRequiredField("Req_Project_Required", DefaultContexts.Save, TargetCriteria = "ProcurementType = 'Project'", CustomMessageTemplate = "Projekt je obavezan za projektnu nabavu.")]
    [Appearance("HideProjectForNonProject", Criteria = "ProcurementType = 'NonProject'", Visibility = ViewItemVisibility.Hide)]
    public Project Project {
        get => _Project;
        set => SetPropertyValue(nameof(Project), ref _Project, value);
    }

    [XafDisplayName("Svrha / Razlog nabave")]
    [Size(500)]
    [ToolTip("Opcionalno. Molimo kratko upišite zašto vam ovo treba.")]
    public string Purpose {
        get => _Purpose;
        set => SetPropertyValue(nameof(Purpose), ref _Purpose, value);
    }

    [XafDisplayName("Napomene")]
    [Size(500)]
    public string Notes {
        get => _Notes;
        set => SetPropertyValue(nameof(Notes), ref _Notes, value);
    }

    [XafDisplayName("Traženi datum isporuke")]
    public DateTime? RequiredByDate {
        get => _RequiredByDate;
        set => SetPropertyValue(nameof(RequiredByDate), ref _RequiredByDate, value);
    }


    // --- STAVKE ---

    [XafDisplayName("Stavke")]
    [Association("Requisition-Items"), Aggregated]
    public XPCollection<PurchaseRequisitionItem> Items => GetCollection<PurchaseRequisitionItem>(nameof(Items));


    /// <summary>
    /// Stored rather than computed on read. It changes only when an item calls UpdateTotal, and is
    /// read-only in the UI.
    /// </summary>
    [XafDisplayName("Ukupno")]
    [ModelDefault("DisplayFormat", "{0:N2}")]
    [ModelDefault("AllowEdit", "False")]
    public decimal Total {
        get => _Total;
        set => SetPropertyValue(nameof(Total), ref _Total, value);
    }

    /// <summary>
    /// The department head, specialist and director each have a hash, signature text and approval
    /// time. All are read-only in the UI, so code fills them rather than the user.
    /// </summary>
    [XafDisplayName("Hash voditelja odjela")]
    [Size(64)]
    [ModelDefault("AllowEdit", "False")]
    public string DepartmentHeadHash {
        get => _DepartmentHeadHash;
        set => SetPropertyValue(nameof(DepartmentHeadHash), ref _DepartmentHeadHash, value);
    }

    [XafDisplayName("Potpis voditelja odjela")]
    [Size(255)]
    [ModelDefault("AllowEdit", "False")]
    public string? DepartmentHeadSignatureInfo {
        get => _DepartmentHeadSignatureInfo;
        set => SetPropertyValue(nameof(DepartmentHeadSignatureInfo), ref _DepartmentHeadSignatureInfo, value);
    }

    /// <summary>
    /// The timestamp is shown and masked to the minute in day.month.year order.
    /// </summary>
    [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}")]
    [ModelDefault("EditMask", "dd.MM.yyyy HH:mm")]
    [ModelDefault("AllowEdit", "False")]
    public DateTime? DepartmentHeadApprovalDateAndTtime {
        get => _DepartmentHeadApprovalDateAndTtime;
        set => SetPropertyValue(nameof(DepartmentHeadApprovalDateAndTtime), ref _DepartmentHeadApprovalDateAndTtime, value);
    }

    // --- POLJA ZA POTPISE SPECIJALISTE ---

    [XafDisplayName("Hash specijalista")]
    [Size(64)]
    [ModelDefault("AllowEdit", "False")]
    public string SpecialistHash {
        get => _SpecialistHash;
        set => SetPropertyValue(nameof(SpecialistHash), ref _SpecialistHash, value);
    }

    [XafDisplayName("Potpis specijalista")]
    [Size(255)]
    [ModelDefault("AllowEdit", "False")]
    public string? SpecialistSignatureInfo {
        get => _SpecialistSignatureInfo;
        set => SetPropertyValue(nameof(SpecialistSignatureInfo), ref _SpecialistSignatureInfo, value);
    }

    [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}")]
    [ModelDefault("EditMask", "dd.MM.yyyy HH:mm")]
    [ModelDefault("AllowEdit", "False")]
    public DateTime? SpecialistApprovalDateAndTtime {
        get => _SpecialistApprovalDateAndTtime;
        set => SetPropertyValue(nameof(SpecialistApprovalDateAndTtime), ref _SpecialistApprovalDateAndTtime, value);
    }


    [XafDisplayName("Hash direktora")]
    [Size(64)]
    [ModelDefault("AllowEdit", "False")]
    public string DirectorHash {
        get => _DirectorHash;
        set => SetPropertyValue(nameof(DirectorHash), ref _DirectorHash, value);
    }

    [XafDisplayName("Potpis direktora")]
    [Size(255)]
    [ModelDefault("AllowEdit", "False")]
    public string? DirectorSignatureInfo {
        get => _DirectorSignatureInfo;
        set => SetPropertyValue(nameof(DirectorSignatureInfo), ref _DirectorSignatureInfo, value);
    }

    [XafDisplayName("Datum i vrijeme odobrenja (Direktor)")]
    [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}")]
    [ModelDefault("EditMask", "dd.MM.yyyy HH:mm")]
    [ModelDefault("AllowEdit", "False")]
    public DateTime? DirectorApprovalDateAndTtime {
        get => _DirectorApprovalDateAndTtime;
        set => SetPropertyValue(nameof(DirectorApprovalDateAndTtime), ref _DirectorApprovalDateAndTtime, value);
    }

    /// <summary>
    /// Sums the stored Total of every item, giving 0 for an empty collection. For example, items of
    /// 2 × 10.00 and 1 × 5.50 give 20.00 + 5.50 = 25.50.
    /// </summary>
    public void UpdateTotal() {
        Total = Items.Sum(i => i.Total);
    }


}

/// <summary>
/// One requisition line: the article, quantity, price, supplier and its link to a generated
/// purchase order line.
/// </summary>
[DefaultClassOptions]
[XafDisplayName("Stavka zahtjevnice")]
[NavigationItem(false)]
[Persistent("Purchasing_PurchaseRequisitionItem")]
public class PurchaseRequisitionItem( Session session ) : cydevexBaseObject(session) {

    /// <summary>
    /// Nullable, so an item can exist without a parent; UpdateTotals then updates only the line's
    /// own Total.
    /// </summary>
    private PurchaseRequisition? _PurchaseRequisition;
    private InventoryItem _Item;
    private string _Description;
    private decimal _Quantity;
    private UnitOfMeasure _UnitOfMeasure;
    private decimal _UnitPrice;
    private decimal _Total;
    private Company? _Supplier;
    private bool _IsOrdered;
    private PurchaseOrderItem? _GeneratedPurchaseOrderItem;

    /// <summary>
    /// Unlike the header, this handler also runs during saving; only loading skips it.
    /// </summary>
    protected override void OnChanged( string propertyName, object? oldValue, object? newValue ) {
        base.OnChanged(propertyName, oldValue, newValue);

        // Zaštita: Ako sustav učitava podatke, ne diramo automatsku logiku
        if( IsLoading )
            return;

        // Okidanje automatskog sloga s artikla
        if( propertyName == nameof(Item) && Item != null ) {
            // Ako je artikl promijenjen, tražimo njegov zadnji slog neovisno o dobavljaču
            FetchLastSupplierAndPrice(Item, null);
            // Choosing an item looks up its history with no supplier filter. The Item setter
            // repeats that lookup after this handler returns. When history exists, only Supplier
            // is filled and UnitPrice keeps its current value, so the total uses whatever price is
            // already set.
            UpdateTotals();
        }

        // Okidanje automatskog sloga s dobavljača
        if( propertyName == nameof(Supplier) && Supplier != null && Item != null ) {
            // Runs only when an item is already chosen, and limits the lookup to the chosen
            // supplier.
            FetchLastSupplierAndPrice(Item, Supplier);
            UpdateTotals();
        }

        // Editing quantity or price recomputes both line and header totals. For example, Quantity
        // 3 and UnitPrice 12.50 give a line Total of 37.50, after which the parent re-sums all its
        // lines.
        if( propertyName == nameof(Quantity) ||
            propertyName == nameof(UnitPrice) ) {
            UpdateTotals();
        }
    }

    /// <summary>
    /// Skipped during loading, so stored totals are not rewritten while objects are materialized.
    /// </summary>
    private void UpdateTotals() {
        if( IsLoading )
            return;
        Total = Quantity * UnitPrice;
        // Without a parent, only the line total changes.
        PurchaseRequisition?.UpdateTotal();
    }

    /// <summary>
    /// Dohvaća zadnji slog narudžbe (Supplier i UnitPrice) za dani artikl.
    /// </summary>
    private void FetchLastSupplierAndPrice( InventoryItem item, Company? specificSupplier ) {
        // Stvaramo bazni upit za sve stavke narudžbi (PurchaseOrderItem)
        var query = new XPQuery<PurchaseOrderItem>(Session)
            .Where(poi => poi.Item.Oid == item.Oid &&
                         poi.PurchaseOrder.Status != PurchaseOrderStatus.Canceled);

        // Ako je specificiran određeni dobavljač, filtriramo i po njemu
        if( specificSupplier != null ) {
            // The supplier filter is added to the same query, so canceled orders stay excluded.
            query = query.Where(poi => poi.PurchaseOrder.Supplier.Oid == specificSupplier.Oid);
        }

        // Najsvježiji upis za ovaj artikl sortiran po datumu narudžbe (PurchaseOrder.OrderDate)
        var lastOrderItem = query
            .OrderByDescending(poi => poi.PurchaseOrder.OrderDate)
            .FirstOrDefault();

        // FirstOrDefault returns null when no matching line exists. When several orders share the
        // newest OrderDate, which one is taken is not defined here.
        if( lastOrderItem != null ) {
            // Ako nije prisiljen specifičan dobavljač (dolazimo s Page Itema), popuni dobavljača
            if( specificSupplier == null ) {
                // Assigning Supplier raises OnChanged again, which reruns the lookup restricted to
                // this supplier.
                Supplier = lastOrderItem.PurchaseOrder.Supplier;
            }
        } else {
            // Ako artikl uopće nema povijest narudžbi, osiguraj barem LastPurchasePrice sa šifarnika artikla
            if( specificSupplier == null )
                UnitPrice = item.LastPurchasePrice;
        }
    }

    /// <summary>
    /// The parent's side of this association is Aggregated, so items belong to the requisition and
    /// are treated as part of it.
    /// </summary>
    [Association("Requisition-Items")]
    [XafDisplayName("Zahtjevnica")]
    public PurchaseRequisition? PurchaseRequisition {
        get => _PurchaseRequisition;
        set => SetPropertyValue(nameof(PurchaseRequisition), ref _PurchaseRequisition, value);
    }

    [XafDisplayName("Artikl")]
    [RuleRequiredField("ReqItem_Item_Req", DefaultContexts.Save, "Odabir artikla je obavezan.")]
    [ImmediatePostData(true)]
    public InventoryItem Item {
        get => _Item;
        set {
            // The unit of measure is copied only when a non-null item is set outside loading and
            // saving. Clearing the item leaves the previous unit in place.
            if( SetPropertyValue(nameof(Item), ref _Item, value) ) {
                if( !IsLoading && !IsSaving && value != null ) {
                    UnitOfMeasure = value.UnitOfMeasure;

                    // Manualni odabir artikla, traži zadnji slog bez obzira na dobavljača
                    FetchLastSupplierAndPrice(value,null);
                }
            }
        }
    }


    [XafDisplayName("Opis / Napomena")]
    [ToolTip("Dodatni opis ako artikl nije specifičan ili zahtijeva detalje.")]
    [Size(255)]
    public string Description {
        get => _Description;
        set => SetPropertyValue(nameof(Description), ref _Description, value);
    }

    [XafDisplayName("Količina")]
    [ModelDefault("DisplayFormat", "{0:N2}")]
    [RuleValueComparison("ReqItem_Qty_Min", DefaultContexts.Save, ValueComparisonType.GreaterThan, 0, "Količina mora biti veća od nule.")]
    public decimal Quantity {
        // Validated on save to be greater than zero.
        get => _Quantity;
        set => SetPropertyValue(nameof(Quantity), ref _Quantity, value);
    }

    [XafDisplayName("Mjerna jedinica")]
    [RuleRequiredField("ReqItem_UoM_Req", DefaultContexts.Save, "Mjerna jedinica je obavezna.")]
    public UnitOfMeasure UnitOfMeasure {
        get => _UnitOfMeasure;
        set => SetPropertyValue(nameof(UnitOfMeasure), ref _UnitOfMeasure, value);
    }

    [XafDisplayName("Jedinična cijena")]
    [ModelDefault("DisplayFormat", "{0:N2}")]
    [RuleValueComparison("ReqItem_UnitPrice", DefaultContexts.Save, ValueComparisonType.GreaterThan, 0, "Jedinična cijena mora biti veća od nule.")]
    public decimal UnitPrice {
        get => _UnitPrice;
        // Validated on save to be greater than zero, whether typed in or taken from the article's
        // last purchase price.
        set => SetPropertyValue(nameof(UnitPrice), ref _UnitPrice, value);
    }

    [XafDisplayName("Ukupno")]
    [ModelDefault("DisplayFormat", "{0:N2}")]
    [ModelDefault("AllowEdit", "False")]
    public decimal Total {
        get => _Total;
        set => SetPropertyValue(nameof(Total), ref _Total, value);
    }

    [XafDisplayName("Dobavljač")]
    public Company? Supplier {
        // Filled by the history lookup when an item is chosen; setting it by hand reruns the
        // lookup for that supplier.
        get => _Supplier;
        set => SetPropertyValue(nameof(Supplier), ref _Supplier, value);
    }

    [XafDisplayName("Naručeno")]
    [ModelDefault("AllowEdit", "False")]
    public bool IsOrdered {
        // Read-only in the UI; set through GeneratedPurchaseOrderItem.
        get => _IsOrdered;
        set => SetPropertyValue(nameof(IsOrdered), ref _IsOrdered, value);
    }

    // --- VEZA NA TOČNO JEDNU STAVKU NARUDŽBE (1:1) ---
    [XafDisplayName("Vezana narudžba (Stavka)")]
    [Association("ReqItem-POItem")]
    [ModelDefault("AllowEdit", "False")]
    public PurchaseOrderItem? GeneratedPurchaseOrderItem {
        get => _GeneratedPurchaseOrderItem;
        set {
            // Linking a purchase order line sets IsOrdered to true, and clearing the link sets it
            // to false. Neither happens during loading or saving, so the stored flag is kept as
            // read.
            if( SetPropertyValue(nameof(GeneratedPurchaseOrderItem), ref _GeneratedPurchaseOrderItem, value) ) {
                // Zaključaj stavku čim dobije svoju vezu
                if( !IsLoading && !IsSaving ) {
                    IsOrdered = (value != null);
                }
            }
        }
    }
}
