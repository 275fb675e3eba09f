/*
 * One line of material needed for a production work order, holding the item, the quantity and the
 * unit. It is owned by the order through the association that
 * ProductionWorkOrder.GenerateRequirementsFromBom fills. The generator computes RequiredQuantity
 * and copies UnitOfMeasure from the item, but nothing here keeps them in step afterwards, so edits
 * can change either one alone.
 */
namespace cydevex.Module.BusinessObjects.Production {
    using System;
    using DevExpress.Xpo;
    using DevExpress.ExpressApp.DC;
    using DevExpress.Persistent.Base;
    using cydevex.Module.BusinessObjects.Inventory;
    using cydevex.Module.Code.Common;

    [Persistent("Production_PWOMaterialRequirement")]
    [XafDisplayName("Potreba materijala za nalog")]
    public class PWOMaterialRequirement : cydevexBaseObject
    {
        public PWOMaterialRequirement(Session session) : base(session) { }

        private ProductionWorkOrder _ProductionWorkOrder;
        /// <summary>
        /// Back-reference to the owning order, hidden in the detail view. The order's aggregated
        /// side deletes these rows along with the order.
        /// </summary>
        [Association("ProductionWorkOrder-MaterialRequirements")]
        [VisibleInDetailView(false)]
        public ProductionWorkOrder ProductionWorkOrder
        {
            get { return _ProductionWorkOrder; }
            set { SetPropertyValue(nameof(ProductionWorkOrder), ref _ProductionWorkOrder, value); }
        }

        private InventoryItem _Item;
        [XafDisplayName("Materijal")]
        [Index(0)]
        public InventoryItem Item
        {
            get { return _Item; }
            set { SetPropertyValue(nameof(Item), ref _Item, value); }
        }

        /// <summary>
        /// Total for the whole order, not per unit produced.
        /// </summary>
        private decimal _RequiredQuantity;
        [XafDisplayName("Potrebna količina")]
        [Index(1)]
        public decimal RequiredQuantity
        {
            get { return _RequiredQuantity; }
            set { SetPropertyValue(nameof(RequiredQuantity), ref _RequiredQuantity, value); }
        }

        private UnitOfMeasure _UnitOfMeasure;
        [XafDisplayName("JM")]
        [Index(2)]
        public UnitOfMeasure UnitOfMeasure
        {
            get { return _UnitOfMeasure; }
            set { SetPropertyValue(nameof(UnitOfMeasure), ref _UnitOfMeasure, value); }
        }
    }
}
