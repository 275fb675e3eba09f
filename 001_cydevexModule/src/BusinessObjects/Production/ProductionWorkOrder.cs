/*
 * Production work order that names a project, the item to build and how many, tracks a status, and
 * owns a list of material requirements. New orders start dated today in Draft. OrderNumber,
 * Project and TargetItem are required, and the planned quantity must be above zero on save.
 * GenerateRequirementsFromBom is offered as a UI action with confirmation and replaces the
 * requirement list with one row per bill-of-materials component of the target item, scaled by the
 * planned quantity. Once Status is Completed, all items of the order are shown disabled.
 */
namespace cydevex.Module.BusinessObjects.Production {
    using System;
    using global::System.ComponentModel;
    using DevExpress.Xpo;
    using DevExpress.ExpressApp;
    using DevExpress.ExpressApp.DC;
    using DevExpress.ExpressApp.ConditionalAppearance;
    using DevExpress.Persistent.Base;
    using DevExpress.Persistent.Validation;
    using cydevex.Module.BusinessObjects.Inventory;
    using cydevex.Module.BusinessObjects.PM;
    using cydevex.Module.Code.Common;
    using cydevex.Module.Code.Production;

    /// <summary>
    /// The Completed rule only disables editing in the UI, so code can still change the object.
    /// </summary>
    [DefaultProperty("OrderNumber")]
    [DefaultClassOptions]
    [Persistent("Production_ProductionWorkOrder")]
    [XafDisplayName("Proizvodni radni nalog")]
    [NavigationItem("Proizvodnja")]
    // Onemogućen edit kada je status završen
    [Appearance("DisablePWOIfCompleted", TargetItems = "*", Criteria = "Status = 'Completed'", Enabled = false)]
    public class ProductionWorkOrder : cydevexBaseObject
    {
        public ProductionWorkOrder(Session session) : base(session) { }

        public override void AfterConstruction()
        {
            base.AfterConstruction();
            // Today carries no time part, so the creation date is midnight of the day the object
            // is built.
            DateCreated = DateTime.Today;
            Status = WorkOrderStatus.Draft;
        }

        private string _OrderNumber;
        [XafDisplayName("Broj naloga")]
        [ToolTip("Jedinstveni broj radnog naloga.")]
        [RuleRequiredField]
        [Index(0)]
        [Size(50)]
        public string OrderNumber
        {
            get { return _OrderNumber; }
            set { SetPropertyValue(nameof(OrderNumber), ref _OrderNumber, value); }
        }

        private DateTime _DateCreated;
        [XafDisplayName("Datum kreiranja")]
        [ToolTip("Datum kada je radni nalog otvoren.")]
        [RuleRequiredField]
        [Index(1)]
        public DateTime DateCreated
        {
            get { return _DateCreated; }
            set { SetPropertyValue(nameof(DateCreated), ref _DateCreated, value); }
        }

        private Project _Project;
        [XafDisplayName("Projekt")]
        [ToolTip("Projekt iz PM modula na koji se veže ovaj radni nalog.")]
        [RuleRequiredField]
        [Index(2)]
        public Project Project
        {
            get { return _Project; }
            set { SetPropertyValue(nameof(Project), ref _Project, value); }
        }

        private InventoryItem _TargetItem;
        [XafDisplayName("Proizvod koji se izrađuje")]
        [ToolTip("Artikl koji se proizvodi (mora imati definiranu sastavnicu).")]
        [RuleRequiredField]
        [ImmediatePostData]
        [Index(3)]
        public InventoryItem TargetItem
        {
            get { return _TargetItem; }
            set { SetPropertyValue(nameof(TargetItem), ref _TargetItem, value); }
        }

        /// <summary>
        /// The rule is checked only in the Save context, so a zero or negative quantity blocks
        /// saving. GenerateRequirementsFromBom also returns early on such a value.
        /// </summary>
        private decimal _TargetQuantity;
        [XafDisplayName("Planirana količina")]
        [ToolTip("Količina koju je potrebno proizvesti.")]
        [RuleValueComparison("PWO_TargetQty_GreaterThanZero", DefaultContexts.Save, ValueComparisonType.GreaterThan, 0)]
        [Index(4)]
        public decimal TargetQuantity
        {
            get { return _TargetQuantity; }
            set { SetPropertyValue(nameof(TargetQuantity), ref _TargetQuantity, value); }
        }

        private WorkOrderStatus _Status;
        [XafDisplayName("Status")]
        [ToolTip("Trenutni status obrade radnog naloga.")]
        [Index(5)]
        public WorkOrderStatus Status
        {
            get { return _Status; }
            set { SetPropertyValue(nameof(Status), ref _Status, value); }
        }

        // ==========================================
        // POVEZANE LISTE
        // ==========================================

        [XafDisplayName("Potreban materijal")]
        [Association("ProductionWorkOrder-MaterialRequirements"), Aggregated]
        public XPCollection<PWOMaterialRequirement> MaterialRequirements
        {
            get { return GetCollection<PWOMaterialRequirement>(nameof(MaterialRequirements)); }
        }

        // ==========================================
        // KLJUČNA LOGIKA
        // ==========================================

        [Action(Caption = "Generiraj potreban materijal", ImageName = "Action_Refresh", ConfirmationMessage = "Ovo će obrisati postojeće stavke i generirati nove prema sastavnici. Nastaviti?")]
        public void GenerateRequirementsFromBom()
        {
            // Without a target item, or with a non-positive quantity, the method returns without
            // doing anything and the existing requirement list stays as it was.
            if (TargetItem == null || TargetQuantity <= 0) return;

            // 1. Očisti postojeće podatke
            Session.Delete(MaterialRequirements);

            // 2. Iteriraj sastavnicu (BomComponents level u InventoryItem)
            foreach (InventoryItemBomComponent bomComponent in TargetItem.BomComponents)
            {
                // Each BOM component gets a new row in the order's session. This method commits
                // neither the deletion nor the new rows.
                PWOMaterialRequirement req = new PWOMaterialRequirement(Session);
                req.ProductionWorkOrder = this;
                req.Item = bomComponent.ComponentItem;
                // Potrebna količina = Količina u sastavnici * Ciljna količina za proizvodnju
                req.RequiredQuantity = bomComponent.RequiredQuantity * TargetQuantity;
                // The unit comes from the component item itself, not from the BOM line, so the
                // result reads as a quantity in the item's own unit.
                req.UnitOfMeasure = bomComponent.ComponentItem.UnitOfMeasure;
            }
        }
    }
}
