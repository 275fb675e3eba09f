/*
 * Stores one line of a bill of materials: how much of a component item goes into a single unit of
 * a parent item, plus a free-text remark. The parent side is the Item-BomComponents association
 * behind InventoryItem.BomComponents, while the component is a plain reference to another
 * InventoryItem.
 */
using System;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp;
using DevExpress.Persistent.Validation;
using DevExpress.ExpressApp.Model;
using System.ComponentModel.DataAnnotations.Schema;
using cydevex.Module.Code.Inventory;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Purchasing;

namespace cydevex.Module.BusinessObjects.Inventory
{
    /// <summary>
    /// Prikazuje komponente potrebne unutar sastavnice (BOM) za jedan komad glavnog proizvoda.
    /// </summary>
    [XafDisplayName("Stavka sastavnice")]
    [Persistent("Inventory_InventoryItemBomComponent")]
    public class InventoryItemBomComponent : BaseObject
    {
        private InventoryItem _ParentItem;
        private InventoryItem _ComponentItem;
        private decimal _RequiredQuantity;
        private string _Remark;

        public InventoryItemBomComponent(Session session) : base(session) { }

        /// <summary>
        /// Set through the association when the line is added to a parent's BomComponents
        /// collection; unlike ComponentItem, no rule requires it on save.
        /// </summary>
        [XafDisplayName("Glavni proizvod"), ToolTip("Proizvod za koji se definira sastavnica.")]
        [Index(0)]
        [Association("Item-BomComponents")]
        public InventoryItem ParentItem
        {
            get => _ParentItem;
            set => SetPropertyValue(nameof(ParentItem), ref _ParentItem, value);
        }

        /// <summary>
        /// A plain reference with no association, so an item does not list the BOM lines that use
        /// it as a component.
        /// </summary>
        [XafDisplayName("Komponenta/Materijal"), ToolTip("Materijal ili poluproizvod koji se ugrađuje.")]
        [Index(1)]
        [RuleRequiredField(DefaultContexts.Save)]
        public InventoryItem ComponentItem
        {
            get => _ComponentItem;
            set => SetPropertyValue(nameof(ComponentItem), ref _ComponentItem, value);
        }

        /// <summary>
        /// Save fails unless the quantity is greater than zero, so zero and negative amounts are
        /// rejected. Example: 2.5 on a component counted in metres means 2.5 m per finished piece.
        /// </summary>
        [XafDisplayName("Potrebna količina"), ToolTip("Količina komponente potrebna za jedan komad glavnog proizvoda.")]
        [Index(2)]
        [RuleValueComparison("ItemBomComponent_RequiredQuantity_GreaterThanZero", DefaultContexts.Save, ValueComparisonType.GreaterThan, 0)]
        public decimal RequiredQuantity
        {
            get => _RequiredQuantity;
            set => SetPropertyValue(nameof(RequiredQuantity), ref _RequiredQuantity, value);
        }

        [XafDisplayName("Napomena"), ToolTip("Dodatne upute ili napomene za ovu stavku sastavnice.")]
        [Index(3)]
        [Size(255)]
        public string Remark
        {
            get => _Remark;
            set => SetPropertyValue(nameof(Remark), ref _Remark, value);
        }
    }
}
