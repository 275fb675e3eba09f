/*
 * Defines a purchase order header and its lines. Each line computes its Total as quantity times
 * unit price and then calls PurchaseOrder.UpdateTotal, which sums the line totals into the header
 * and asks the linked project to refresh its budget totals. The header also refreshes project
 * budgets when its status, supplier or project changes; on reassignment, both the old and the new
 * project are refreshed. A new line takes the header's project if the header is set at
 * construction, and choosing an item copies that item's unit of measure.
 */
using System;
using System.ComponentModel;
using System.Linq;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.Code.Purchasing;
using cydevex.Module.Code.Common;
using cydevex.Module.BusinessObjects.Inventory;
using cydevex.Module.BusinessObjects.PM;
using cydevex.Module.BusinessObjects.CRM;
using System.ComponentModel.DataAnnotations.Schema;

namespace cydevex.Module.BusinessObjects.Purchasing
{
    [DefaultClassOptions]
    [NavigationItem("Nabava")]
    [XafDisplayName("Narudžbenica")]
    [Persistent("Purchasing_PurchaseOrder")]
    [DefaultProperty(nameof(OrderNumber))]
    public class PurchaseOrder : cydevexBaseObject
    {
        private string _OrderNumber;
        private Project _Project;
        private DateTime _OrderDate;
        private Company _Supplier;
        private PurchaseOrderStatus _Status;
        private decimal _Total;

        public PurchaseOrder(Session session) : base(session) { }

        public override void AfterConstruction()
        {
            base.AfterConstruction();
            // New orders start dated today with status Draft. These assignments raise OnChanged,
            // but Project is still null, so no budget refresh happens.
            OrderDate = DateTime.Today;
            Status = PurchaseOrderStatus.Draft;
        }

        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            base.OnChanged(propertyName, oldValue, newValue);
            // Returning early during load and save stops budget refreshes from firing while XPO
            // fills or persists fields.
            if (IsLoading || IsSaving) return;

            // Na promjenu Statusa ili Dobavljača osvježavaju se iznosi proračuna projekta
            if (propertyName == nameof(Status) || propertyName == nameof(Supplier))
            {
                // Orders without a project trigger nothing here because of the null-conditional
                // call.
                Project?.UpdateBudgetTotals();
            }

            // Ako se promijeni projekt, treba updateati projekt koji je gubi (stari) i koji ga dobiva (novi)
            if (propertyName == nameof(Project))
            {
                (oldValue as Project)?.UpdateBudgetTotals();
                (newValue as Project)?.UpdateBudgetTotals();
            }
        }

        /// <summary>
        /// Sums the Total of every line in Items, so an order with no lines gets 0. Example: lines
        /// of 2 × 10.00 and 1 × 5.50 give 25.50. In this code it is called only from
        /// PurchaseOrderItem.OnChanged after a quantity or price edit.
        /// </summary>
        public void UpdateTotal()
        {
            Total = Items.Sum(i => i.Total);

            // Total is recomputed even during load or save, but the project refresh is skipped in
            // those states and when there is no project.
            if (!IsLoading && !IsSaving && Project != null)
            {
                Project.UpdateBudgetTotals();
            }
        }

        [XafDisplayName("Broj narudžbenice")]
        [ToolTip("Interni broj narudžbenice (npr. NAR-2026-001).")]
        [Index(0), RuleRequiredField(DefaultContexts.Save), Size(50)]
        public string OrderNumber
        {
            get => _OrderNumber;
            set => SetPropertyValue(nameof(OrderNumber), ref _OrderNumber, value);
        }

        /// <summary>
        /// The project is carried onto a new line only by PurchaseOrderItem.AfterConstruction, and
        /// only when the line is created with its order already set.
        /// </summary>
        [XafDisplayName("Zadani projekt")]
        [ToolTip("Ako odaberete projekt ovdje, on će se automatski prenositi na svaku novu stavku narudžbe.")]
        [Index(4)]
        [Association("Project-PurchaseOrders")]
        public Project Project
        {
            get => _Project;
            set => SetPropertyValue(nameof(Project), ref _Project, value);
        }

        [XafDisplayName("Datum narudžbe")]
        [Index(1), RuleRequiredField(DefaultContexts.Save)]
        public DateTime OrderDate
        {
            get => _OrderDate;
            set => SetPropertyValue(nameof(OrderDate), ref _OrderDate, value);
        }

        [XafDisplayName("Dobavljač")]
        [Index(2), RuleRequiredField(DefaultContexts.Save)]
        [Association("Company-PurchaseOrders")]
        public Company Supplier
        {
            get => _Supplier;
            set => SetPropertyValue(nameof(Supplier), ref _Supplier, value);
        }

        [XafDisplayName("Status narudžbe")]
        [Index(3)]
        public PurchaseOrderStatus Status
        {
            get => _Status;
            set => SetPropertyValue(nameof(Status), ref _Status, value);
        }

        [XafDisplayName("Ukupno")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [ModelDefault("AllowEdit", "False")]
        public decimal Total
        {
            get => _Total;
            set => SetPropertyValue(nameof(Total), ref _Total, value);
        }

        [XafDisplayName("Stavke narudžbe")]
        [Association("PurchaseOrder-Items"), Aggregated]
        public XPCollection<PurchaseOrderItem> Items
        {
            get => GetCollection<PurchaseOrderItem>(nameof(Items));
        }
    }

    /// <summary>
    /// A single ordered item. Its quantity and price edits flow up into the header Total through
    /// UpdateTotal.
    /// </summary>
    [XafDisplayName("Stavka narudžbenice")]
    [Persistent("Purchasing_PurchaseOrderItem")]
    public class PurchaseOrderItem : cydevexBaseObject
    {
        private PurchaseOrder _PurchaseOrder;
        private Project _Project;
        private InventoryItem _Item;
        private decimal _OrderedQuantity;
        private UnitOfMeasure _UnitOfMeasure;
        private decimal _UnitPrice;
        private decimal _Total;

        public PurchaseOrderItem(Session session) : base(session) { }

        public override void AfterConstruction()
        {
            base.AfterConstruction();
            // As with receipt lines, the project is copied only if PurchaseOrder is already
            // assigned when construction runs; assigning the order later does not copy it.
            if (Session.IsNewObject(this))
            {
                if (PurchaseOrder != null && PurchaseOrder.Project != null)
                {
                    this.Project = PurchaseOrder.Project;
                }
            }
        }

        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            base.OnChanged(propertyName, oldValue, newValue);
            if (IsLoading || IsSaving) return;

            if (propertyName == nameof(Item) && Item != null)
            {
                // The unit is read-only in the UI, so it always follows the chosen item. Clearing
                // the item leaves the previous unit in place.
                UnitOfMeasure = Item.UnitOfMeasure;
            }

            if (propertyName == nameof(OrderedQuantity) || propertyName == nameof(UnitPrice))
            {
                // Example: 4 × 12.50 gives 50.00. Total is recomputed only when quantity or price
                // changes, not when the item changes.
                Total = OrderedQuantity * UnitPrice;

                // A line that is deleted, or that has no order, does not push its total into a
                // header. UpdateTotal sums Items, so the new value counts only once this line is
                // in that collection.
                if (PurchaseOrder != null && !IsDeleted)
                {
                    PurchaseOrder.UpdateTotal();
                }
            }
        }

        [XafDisplayName("Narudžbenica")]
        [Association("PurchaseOrder-Items")]
        public PurchaseOrder PurchaseOrder
        {
            get { return _PurchaseOrder; }
            set { SetPropertyValue(nameof(PurchaseOrder), ref _PurchaseOrder, value); }
        }

        [XafDisplayName("Projekt")]
        [ToolTip("Projekt za koji se naručuje ovaj konkretan materijal.")]
        [Index(2)]
        public Project Project
        {
            get { return _Project; }
            set { SetPropertyValue(nameof(Project), ref _Project, value); }
        }

        [XafDisplayName("Artikl/Materijal")]
        [Index(0), RuleRequiredField(DefaultContexts.Save)]
        public InventoryItem Item
        {
            get { return _Item; }
            set { SetPropertyValue(nameof(Item), ref _Item, value); }
        }

        [XafDisplayName("Naručena količina")]
        [Index(1), RuleValueComparison("POItem_Qty_GreaterThanZero", DefaultContexts.Save, ValueComparisonType.GreaterThan, 0)]
        public decimal OrderedQuantity
        {
            get { return _OrderedQuantity; }
            set { SetPropertyValue(nameof(OrderedQuantity), ref _OrderedQuantity, value); }
        }

        [XafDisplayName("Jedinica mjere")]
        [Index(2)]
        [ModelDefault("AllowEdit", "False")]
        public UnitOfMeasure UnitOfMeasure
        {
            get { return _UnitOfMeasure; }
            set { SetPropertyValue(nameof(UnitOfMeasure), ref _UnitOfMeasure, value); }
        }

        [XafDisplayName("Jedinična cijena")]
        [Index(3), ImmediatePostData, RuleValueComparison("POItem_Price_GreaterThanZero", DefaultContexts.Save, ValueComparisonType.GreaterThan, 0)]
        public decimal UnitPrice
        {
            get { return _UnitPrice; }
            set { SetPropertyValue(nameof(UnitPrice), ref _UnitPrice, value); }
        }

        [XafDisplayName("Ukupno")]
        [Index(4), ModelDefault("DisplayFormat", "{0:N2}"), ModelDefault("AllowEdit", "False")]
        public decimal Total
        {
            get { return _Total; }
            set { SetPropertyValue(nameof(Total), ref _Total, value); }
        }

        /// <summary>
        /// Links this line to the requisition items it was ordered from, through the ReqItem-POItem
        /// association.
        /// </summary>
        [XafDisplayName("Izvorne stavke zahtjevnice")]
        [Association("ReqItem-POItem")]
        public XPCollection<PurchaseRequisitionItem> OriginRequisitionItems
        {
            get { return GetCollection<PurchaseRequisitionItem>(nameof(OriginRequisitionItems)); }
        }
    }
}
