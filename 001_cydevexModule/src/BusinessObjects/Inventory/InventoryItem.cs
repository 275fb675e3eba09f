/*
 * Defines the persistent stock item that the XAF UI shows under the Skladište navigation group. It
 * holds the item's code, name, category, type, base unit, valuation method, reorder level,
 * purchase prices and packaging settings. OnChanged keeps Type and ValuationMethod consistent in
 * both directions while a user edits. The Appearance rules hide or lock fields based on those same
 * two values, so the form and the stored data follow one set of pairings. Serial numbers and BOM
 * lines are aggregated child collections whose other ends are InventorySerialNumber.Item and
 * InventoryItemBomComponent.ParentItem.
 */
using System;
using System.ComponentModel;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp;
using DevExpress.Data.Filtering;
using DevExpress.Persistent.Validation;
using DevExpress.ExpressApp.Model;
using System.ComponentModel.DataAnnotations.Schema;
using cydevex.Module.BusinessObjects.Purchasing;
using cydevex.Module.BusinessObjects.PM;
using cydevex.Module.Code.Inventory;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Purchasing;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.Editors;

namespace cydevex.Module.BusinessObjects.Inventory
{
    /// <summary>
    /// Artikl, materijal ili proizvod u Skladištu. 
    /// Može biti sirovina, poluproizvod, gotov proizvod ili usluga.
    /// </summary>
    [DefaultClassOptions]
    [NavigationItem("Skladište")]
    [XafDisplayName("Artikl")]
    [DefaultProperty(nameof(Name))]
    [Persistent("Inventory_InventoryItem")]
    public class InventoryItem : cydevexBaseObject
    {
        private string _Code;
        private string _Name;
        private InventoryItemCategory _Category;
        private ItemType _Type;
        private UnitOfMeasure _UnitOfMeasure;
        private ValuationMethod _ValuationMethod;
        private bool _RequiresSerialNumber;
        private decimal _MinimumReorderQuantity;
        private decimal _LastPurchasePrice;
        private decimal _AveragePurchasePrice;
        private bool _HasPackageConversion;
        private decimal _DefaultItemsPerPackage;
        private UnitOfMeasure _PackageUnitOfMeasure;

        /// <summary>
        /// XPO calls this constructor both when it loads rows and when code creates new items, so
        /// it holds no logic; defaults would belong in AfterConstruction.
        /// </summary>
        public InventoryItem(Session session) : base(session) { }

        // --- USINKRONIZACIJA UX LOGIKE ---
        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            // Calling the base first keeps the normal change notification for this property ahead
            // of any follow-up assignments made below.
            base.OnChanged(propertyName, oldValue, newValue);

            // Values set while XPO loads or saves the object are not user edits; without this
            // guard, loading an item could rewrite its stored type or valuation and mark it
            // modified.
            if (IsLoading || IsSaving) return;

            if (propertyName == nameof(Type))
            {
                var newType = (ItemType)newValue;
                // Finished goods and subassemblies are valued from their bill of materials, so
                // picking either type forces BOMCost; the check before assigning skips an
                // assignment that would change nothing.
                if (newType == ItemType.FinishedGood || newType == ItemType.SubAssembly)
                {
                    // This assignment re-enters OnChanged for ValuationMethod, and the BOMCost
                    // branch there finds Type already FinishedGood or SubAssembly and leaves it
                    // alone, so the two branches do not loop.
                    if (ValuationMethod != ValuationMethod.BOMCost) ValuationMethod = ValuationMethod.BOMCost;
                }
                else if (newType == ItemType.Service)
                {
                    // Services pair with ValuationMethod.Service in the same way; any type not
                    // handled here leaves the valuation method as it was.
                    if (ValuationMethod != ValuationMethod.Service) ValuationMethod = ValuationMethod.Service;
                    RequiresSerialNumber = false; // Usluge nemaju serijske
                }
            }

            // This branch mirrors the Type branch: the chosen valuation method drives the type, so
            // a user can start from either field and still end with a matching pair.
            if (propertyName == nameof(ValuationMethod))
            {
                var newMethod = (ValuationMethod)newValue;
                if (newMethod == ValuationMethod.Service)
                {
                    // Example: on an item whose Type is not Service, choosing Service sets Type to
                    // Service; the nested Type change then finds ValuationMethod already Service
                    // and only clears RequiresSerialNumber again.
                    if (Type != ItemType.Service) Type = ItemType.Service;
                    RequiresSerialNumber = false;
                }
                else if (newMethod == ValuationMethod.BOMCost)
                {
                    // BOMCost accepts FinishedGood or SubAssembly as it stands; any other type is
                    // moved to FinishedGood, never to SubAssembly.
                    if (Type != ItemType.FinishedGood && Type != ItemType.SubAssembly)
                        Type = ItemType.FinishedGood;
                }
            }
        }

        /// <summary>
        /// Required on save; the Size attribute sets the stored column length to 50 characters.
        /// </summary>
        [XafDisplayName("Šifra artikla"), ToolTip("Jedinstvena šifra (SKU) artikla ili materijala.")]
        [Index(0)]
        [RuleRequiredField(DefaultContexts.Save)]
        [Size(50)]
        public string Code
        {
            get => _Code;
            set => SetPropertyValue(nameof(Code), ref _Code, value);
        }

        [XafDisplayName("Naziv artikla"), ToolTip("Puni naziv artikla.")]
        [Index(1)]
        [RuleRequiredField(DefaultContexts.Save)]
        [Size(200)]
        public string Name
        {
            get => _Name;
            set => SetPropertyValue(nameof(Name), ref _Name, value);
        }

        [XafDisplayName("Kategorija"), ToolTip("Kategorija kojoj artikl pripada.")]
        [Index(2)]
        public InventoryItemCategory Category
        {
            get => _Category;
            set => SetPropertyValue(nameof(Category), ref _Category, value);
        }

        /// <summary>
        /// ImmediatePostData sends each change to the object at once, so OnChanged adjusts
        /// ValuationMethod and the Appearance rules re-evaluate while the form is still open.
        /// </summary>
        [XafDisplayName("Tip artikla"), ToolTip("Određuje je li artikl materijal, poluproizvod, gotovi proizvod ili usluga.")]
        [Index(3)]
        [ImmediatePostData]
        public ItemType Type
        {
            get => _Type;
            set => SetPropertyValue(nameof(Type), ref _Type, value);
        }

        /// <summary>
        /// This is the base unit in which quantities of the item are counted. It must be set before
        /// the item can be saved.
        /// </summary>
        [XafDisplayName("Jedinica mjere"), ToolTip("Osnovna mjerna jedinica (npr. kom, kg, metar).")]
        [Index(4)]
        [RuleRequiredField(DefaultContexts.Save)]
        public UnitOfMeasure UnitOfMeasure
        {
            get => _UnitOfMeasure;
            set => SetPropertyValue(nameof(UnitOfMeasure), ref _UnitOfMeasure, value);
        }

        /// <summary>
        /// The Appearance criteria compare enum values by member name. Services hide this field.
        /// Finished goods and subassemblies show it disabled, because OnChanged fixes their method
        /// to BOMCost.
        /// </summary>
        [XafDisplayName("Metoda vrednovanja zalihe"), Index(5)]
        [ImmediatePostData]
        [Appearance("HideValuationForService", Criteria = "Type = 'Service'", Visibility = ViewItemVisibility.Hide)]
        [Appearance("DisableValuationForAuto", Criteria = "Type IN ('FinishedGood', 'SubAssembly')", Enabled = false)]
        public ValuationMethod ValuationMethod
        {
            get => _ValuationMethod;
            set => SetPropertyValue(nameof(ValuationMethod), ref _ValuationMethod, value);
        }

        /// <summary>
        /// The criteria state when the checkbox is hidden: it stays visible only for
        /// SpecificIdentification valuation or for the FinishedGood and SubAssembly types.
        /// OnChanged clears the flag whenever the item becomes a service.
        /// </summary>
        [XafDisplayName("Zahtijeva serijski broj"), Index(6)]
        [Appearance("ShowSerialRequirement", Criteria = "ValuationMethod != 'SpecificIdentification' And Type != 'FinishedGood' And Type != 'SubAssembly'", Visibility = ViewItemVisibility.Hide)]
        public bool RequiresSerialNumber
        {
            get => _RequiresSerialNumber;
            set => SetPropertyValue(nameof(RequiresSerialNumber), ref _RequiresSerialNumber, value);
        }

        [XafDisplayName("Minimalna zaliha"), ToolTip("Količina na skladištu ispod koje sustav signalizira nabavi da mora naručiti novu robu.")]
        [Index(7)]
        public decimal MinimumReorderQuantity
        {
            get => _MinimumReorderQuantity;
            set => SetPropertyValue(nameof(MinimumReorderQuantity), ref _MinimumReorderQuantity, value);
        }

        /// <summary>
        /// AllowEdit False makes the price read-only in generated views; the setter stays public,
        /// so the value changes only through code that assigns the property.
        /// </summary>
        [XafDisplayName("Zadnja nabavna cijena"), ToolTip("Cijena po kojoj je artikl zadnji put zaprimljen na skladište.")]
        [Index(8)]
        [ModelDefault("AllowEdit", "False")]
        public decimal LastPurchasePrice
        {
            get => _LastPurchasePrice;
            set => SetPropertyValue(nameof(LastPurchasePrice), ref _LastPurchasePrice, value);
        }

        /// <summary>
        /// Read-only in views like LastPurchasePrice; this class stores the average but does not
        /// compute it.
        /// </summary>
        [XafDisplayName("Prosječna nabavna cijena"), ToolTip("Automatski izračunat prosjek cijene na temelju zadnjih zaprimanja.")]
        [Index(9)]
        [ModelDefault("AllowEdit", "False")]
        public decimal AveragePurchasePrice
        {
            get => _AveragePurchasePrice;
            set => SetPropertyValue(nameof(AveragePurchasePrice), ref _AveragePurchasePrice, value);
        }

        // --- MODELIRANJE PAKETA ---
        [XafDisplayName("Dolazi u paketima"), ToolTip("Označite ako se artikl obično nabavlja u paketima umjesto u osnovnoj jedinici mjere.")]
        [Index(10)]
        [ImmediatePostData]
        public bool HasPackageConversion
        {
            get => _HasPackageConversion;
            set => SetPropertyValue(nameof(HasPackageConversion), ref _HasPackageConversion, value);
        }

        /// <summary>
        /// This field is shown only while HasPackageConversion is true, and that property's
        /// ImmediatePostData refreshes the view on each toggle. Hiding does not clear the stored
        /// value, so an unticked item keeps its last package size. Example: with base unit kom and
        /// a value of 12, one package holds 12 pieces.
        /// </summary>
        [XafDisplayName("Zadana količina u paketu"), ToolTip("Zadana količina osnovnih mjernih jedinica u jednom paketu.")]
        [Index(11)]
        [Appearance("HideDefaultItemsPerPackage", Criteria = "HasPackageConversion = False", Visibility = ViewItemVisibility.Hide)]
        public decimal DefaultItemsPerPackage
        {
            get => _DefaultItemsPerPackage;
            set => SetPropertyValue(nameof(DefaultItemsPerPackage), ref _DefaultItemsPerPackage, value);
        }

        /// <summary>
        /// Gives the unit the package itself is counted in, separate from the base UnitOfMeasure.
        /// It is hidden on the same condition as the package size.
        /// </summary>
        [XafDisplayName("Mjerna jedinica paketa"), ToolTip("U kojoj se mjernoj jedinici inače isporučuje ovaj paket?")]
        [Index(12)]
        [Appearance("HidePackageUoM", Criteria = "HasPackageConversion = False", Visibility = ViewItemVisibility.Hide)]
        public UnitOfMeasure PackageUnitOfMeasure
        {
            get => _PackageUnitOfMeasure;
            set => SetPropertyValue(nameof(PackageUnitOfMeasure), ref _PackageUnitOfMeasure, value);
        }

        /// <summary>
        /// Aggregated makes serial numbers part of the item, so they are deleted with it. The
        /// association name must match InventorySerialNumber.Item. The list is hidden while
        /// RequiresSerialNumber is false.
        /// </summary>
        [XafDisplayName("Serijski brojevi")]
        [Association("Item-SerialNumbers"), Aggregated]
        [Appearance("HideSerialNumbersList", Criteria = "RequiresSerialNumber = False", Visibility = ViewItemVisibility.Hide)]
        public XPCollection<InventorySerialNumber> SerialNumbers => GetCollection<InventorySerialNumber>(nameof(SerialNumbers));

        /// <summary>
        /// BOM lines pair with InventoryItemBomComponent.ParentItem through the shared association
        /// name and are deleted together with the item.
        /// </summary>
        [XafDisplayName("Sastavnica (BOM)"), ToolTip("Popis materijala potrebnih za izradu ovog artikla.")]
        [Association("Item-BomComponents"), Aggregated]
        public XPCollection<InventoryItemBomComponent> BomComponents => GetCollection<InventoryItemBomComponent>(nameof(BomComponents));
    }
}
