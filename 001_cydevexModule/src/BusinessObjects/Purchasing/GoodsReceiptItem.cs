/*
 * Holds one line of a goods receipt: the item received, its quantity and price, and the same
 * figures converted into the base unit used for stock. When the line is created, it copies the
 * project from its receipt if the receipt is already set. After that, OnChanged reacts to user
 * edits: choosing an item fills in the package defaults, and any change to quantity, price or
 * package fields runs RecalculateBaseValues. On save, a rule checks that an item needing serial
 * numbers has exactly as many serial number records as the base quantity.
 */
using System.ComponentModel;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using System.ComponentModel.DataAnnotations.Schema;
using cydevex.Module.Code.Common;
using cydevex.Module.BusinessObjects.Inventory;
using cydevex.Module.BusinessObjects.PM;

namespace cydevex.Module.BusinessObjects.Purchasing
{
	[DefaultClassOptions]
	[XafDisplayName("Stavka primke")]
	[Persistent("Purchasing_GoodsReceiptItem")]
	public class GoodsReceiptItem : cydevexBaseObject
	{
		private GoodsReceipt _GoodsReceipt;
		private InventoryItem _Item;
		private decimal _ReceivedQuantity;
		private decimal _PurchasePrice;
		private Project _Project;
		private bool _ReceivedAsPackage;
		private decimal _ItemsPerPackage;
		private UnitOfMeasure _PackageUnitOfMeasure;
		private decimal _BaseQuantity;
		private decimal _BasePurchasePrice;
		private UnitOfMeasure _BaseUnitOfMeasure;

		public GoodsReceiptItem(Session session) : base(session) { }

		public override void AfterConstruction()
		{
			base.AfterConstruction();

			// The project is copied only if GoodsReceipt is already assigned when construction
			// runs. OnChanged does not react to GoodsReceipt, so assigning the receipt later
			// leaves Project empty.
			if (Session.IsNewObject(this))
			{
				if (GoodsReceipt != null && GoodsReceipt.Project != null)
				{
					this.Project = GoodsReceipt.Project;
				}
			}
		}

		protected override void OnChanged(string propertyName, object oldVal, object newVal)
		{
			base.OnChanged(propertyName, oldVal, newVal);

			// Skipping the logic while XPO loads or saves the object, or after it is deleted,
			// keeps the stored BaseQuantity and BasePurchasePrice from being overwritten.
			if (!IsLoading && !IsSaving && !IsDeleted)
			{
				if (propertyName == "Item" && this.Item != null)
				{
					// Choosing an item replaces any package settings already entered with that
					// item's defaults. Each assignment goes through SetPropertyValue and raises
					// OnChanged again, so the recalculation can run several times. The final
					// explicit call leaves the result consistent with all the new defaults.
					ReceivedAsPackage = Item.HasPackageConversion;
					ItemsPerPackage = Item.DefaultItemsPerPackage;
					BaseUnitOfMeasure = Item.UnitOfMeasure;
					PackageUnitOfMeasure = Item.PackageUnitOfMeasure;
					RecalculateBaseValues();
				}
				else if (propertyName == "ReceivedQuantity" || propertyName == "ReceivedAsPackage" ||
						 propertyName == "ItemsPerPackage" || propertyName == "PurchasePrice")
				{
					// The unit-of-measure fields are not listed here because they do not change
					// the numbers.
					RecalculateBaseValues();
				}
			}
		}

		/// <summary>
		/// Example: 3 packages of 12 at 24.00 per package gives BaseQuantity 36 and
		/// BasePurchasePrice 2.00. When ItemsPerPackage is zero or negative, the package flag is
		/// ignored and both values are copied unchanged, which also avoids a division by zero.
		/// </summary>
		private void RecalculateBaseValues()
		{
			if (ReceivedAsPackage && ItemsPerPackage > 0)
			{
				BaseQuantity = ReceivedQuantity * ItemsPerPackage;
				BasePurchasePrice = PurchasePrice / ItemsPerPackage;
			}
			else
			{
				BaseQuantity = ReceivedQuantity;
				BasePurchasePrice = PurchasePrice;
			}
		}

		/// <summary>
		/// The save rule reads this hidden property; when it returns false, saving is blocked with
		/// the rule's message.
		/// </summary>
		[Browsable(false)]
		[RuleFromBoolProperty("GoodsReceiptItem_SerialCountValid", DefaultContexts.Save,
			"Greška: Artikl zahtijeva serijske brojeve! Broj unesenih serijskih brojeva mora biti točno jednak zaprimljenoj količini (BaseQuantity).")]
		public bool IsSerialCountValid
		{
			get
			{
				// A line with no item or a non-positive base quantity passes here; the
				// required-field rule and the greater-than-zero rule on the properties report
				// those cases instead. The count is compared with exact decimal equality, so a
				// fractional base quantity such as 2.5 can never match for a serial-numbered item.
				if (Item == null || BaseQuantity <= 0) return true;

				// Ako artikl nije serijski, validacija prolazi. 
				// Ako je serijski, broj zapisa u SerialNumbers mora biti identičan BaseQuantity
				return !Item.RequiresSerialNumber || SerialNumbers.Count == BaseQuantity;
			}
		}

		[XafDisplayName("Primka")]
		[Association("GoodsReceipt-Items")]
		public GoodsReceipt GoodsReceipt
		{
			get { return _GoodsReceipt; }
			set { SetPropertyValue(nameof(GoodsReceipt), ref _GoodsReceipt, value); }
		}

		[XafDisplayName("Artikl/Materijal")]
		[Index(0), RuleRequiredField(DefaultContexts.Save), ImmediatePostData]
		public InventoryItem Item
		{
			get { return _Item; }
			// ImmediatePostData sends the value to the object as soon as the editor changes, so
			// the package defaults in OnChanged fill in while the user is still editing.
			set { SetPropertyValue(nameof(Item), ref _Item, value); }
		}

		[XafDisplayName("Zaprimljena količina")]
		[Index(1), RuleValueComparison("ReceiptItem_Qty_GreaterThanZero", DefaultContexts.Save, ValueComparisonType.GreaterThan, 0), ImmediatePostData]
		public decimal ReceivedQuantity
		{
			get { return _ReceivedQuantity; }
			set { SetPropertyValue(nameof(ReceivedQuantity), ref _ReceivedQuantity, value); }
		}

		[XafDisplayName("Nabavna cijena (kom)")]
		[ToolTip("Cijena po kojoj je ovaj komad materijala zaprimljen.")]
		[Index(2), RuleValueComparison("ReceiptItem_Price_GreaterThanZero", DefaultContexts.Save, ValueComparisonType.GreaterThan, 0), ImmediatePostData]
		public decimal PurchasePrice
		{
			get { return _PurchasePrice; }
			set { SetPropertyValue(nameof(PurchasePrice), ref _PurchasePrice, value); }
		}

		[XafDisplayName("Projekt")]
		[ToolTip("Projekt na koji se veže trošak i zaliha ovog zaprimljenog materijala.")]
		[Index(3)] // Ostavljamo [Index(3)] tako da u UI ostane na 4. mjestu, ispod Cijene
		public Project Project
		{
			get { return _Project; }
			set { SetPropertyValue(nameof(Project), ref _Project, value); }
		}

		[XafDisplayName("Zaprimljeno kao paket")]
		[ToolTip("Označite ako ovu stavku zaprimate u paketima.")]
		[Index(4), ImmediatePostData]
		public bool ReceivedAsPackage
		{
			get { return _ReceivedAsPackage; }
			set { SetPropertyValue(nameof(ReceivedAsPackage), ref _ReceivedAsPackage, value); }
		}

		[XafDisplayName("Količina u OVOM paketu")]
		[ToolTip("Možete prepraviti ako je dobavljač poslao drugačije pakiranje od zadanog.")]
		[Index(5), ImmediatePostData]
		[Appearance("HideReceiptItemsPerPackage", Criteria = "ReceivedAsPackage = False", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Show)]
		public decimal ItemsPerPackage
		{
			get { return _ItemsPerPackage; }
			set { SetPropertyValue(nameof(ItemsPerPackage), ref _ItemsPerPackage, value); }
		}

		[XafDisplayName("JM Paketa")]
		[ToolTip("Mjerna jedinica paketa (npr. Kutija). Možete promijeniti ako je roba došla u drugačijoj ambalaži.")]
		[Index(6), ImmediatePostData]
		[Appearance("HideReceiptPackageUoM", Criteria = "ReceivedAsPackage = False", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Show)]
		public UnitOfMeasure PackageUnitOfMeasure
		{
			get { return _PackageUnitOfMeasure; }
			set { SetPropertyValue(nameof(PackageUnitOfMeasure), ref _PackageUnitOfMeasure, value); }
		}

		/// <summary>
		/// Kept read-only in the UI because RecalculateBaseValues sets it; this is the quantity the
		/// serial-number rule compares against.
		/// </summary>
		[XafDisplayName("Stvarna količina za skladište")]
		[Index(7)]
		[ModelDefault("AllowEdit", "False")]
		public decimal BaseQuantity
		{
			get { return _BaseQuantity; }
			set { SetPropertyValue(nameof(BaseQuantity), ref _BaseQuantity, value); }
		}

		[XafDisplayName("Nabavna cijena (1 kom/m)")]
		[Index(8)]
		[ModelDefault("AllowEdit", "False")]
		public decimal BasePurchasePrice
		{
			get { return _BasePurchasePrice; }
			set { SetPropertyValue(nameof(BasePurchasePrice), ref _BasePurchasePrice, value); }
		}

		[XafDisplayName("Osnovna JM")]
		[ToolTip("Mjerna jedinica u kojoj se vodi zaliha na skladištu.")]
		[Index(9), ModelDefault("AllowEdit", "False")]
		public UnitOfMeasure BaseUnitOfMeasure
		{
			get { return _BaseUnitOfMeasure; }
			set { SetPropertyValue(nameof(BaseUnitOfMeasure), ref _BaseUnitOfMeasure, value); }
		}

		[XafDisplayName("Uneseni serijski brojevi")]
		[Association("ReceiptItem-SerialNumbers"), Aggregated]
		public XPCollection<InventorySerialNumber> SerialNumbers
		{
			get { return GetCollection<InventorySerialNumber>(nameof(SerialNumbers)); }
		}
	}
}
