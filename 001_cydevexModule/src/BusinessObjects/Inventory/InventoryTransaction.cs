/*
 * Records one stock movement: its date, kind, direction, item, warehouse, project, amount and the
 * document that caused it. Generated views cannot create, edit or delete these records, so rows
 * come only from code that builds them. SignedQuantity turns the stored absolute Quantity and the
 * Direction into one signed figure, so movements in and out can be added together.
 */
using System;
using System.ComponentModel;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp;
using DevExpress.Persistent.Validation;
using DevExpress.ExpressApp.Model;
using System.ComponentModel.DataAnnotations.Schema;
using cydevex.Module.BusinessObjects.PM;
using cydevex.Module.Code.Inventory;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.Inventory
{
    [DefaultClassOptions]
    [NavigationItem("Skladište")]
    [XafDisplayName("Dnevnik zaliha (Prometi)")]
    [DefaultProperty(nameof(DocumentReference))]
    [Persistent("Inventory_InventoryTransaction")]
    [ModelDefault("AllowNew", "False")]
    [ModelDefault("AllowEdit", "False")]
    [ModelDefault("AllowDelete", "False")]
    public class InventoryTransaction : BaseObject
    {
        private DateTime _TransactionDate;
        private TransactionType _Type;
        private TransactionDirection _Direction;
        private InventoryItem _Item;
        private Warehouse _Warehouse;
        private Project _Project; // Veza na PM projekt
        private decimal _Quantity;
        private string _DocumentReference;

        public InventoryTransaction(Session session) : base(session) { }

        [XafDisplayName("Datum transakcije"), Index(0)]
        public DateTime TransactionDate
        {
            get => _TransactionDate;
            set => SetPropertyValue(nameof(TransactionDate), ref _TransactionDate, value);
        }

        [XafDisplayName("Vrsta prometa"), Index(1)]
        public TransactionType Type
        {
            get => _Type;
            set => SetPropertyValue(nameof(Type), ref _Type, value);
        }

        [XafDisplayName("Smjer"), Index(2)]
        public TransactionDirection Direction
        {
            get => _Direction;
            set => SetPropertyValue(nameof(Direction), ref _Direction, value);
        }

        /// <summary>
        /// Item and warehouse are plain references with no association, so neither object holds a
        /// list of its transactions.
        /// </summary>
        [XafDisplayName("Artikl/Materijal"), Index(3)]
        public InventoryItem Item
        {
            get => _Item;
            set => SetPropertyValue(nameof(Item), ref _Item, value);
        }

        [XafDisplayName("Skladište"), Index(4)]
        public Warehouse Warehouse
        {
            get => _Warehouse;
            set => SetPropertyValue(nameof(Warehouse), ref _Warehouse, value);
        }

        /// <summary>
        /// An optional, plain reference to a project, so projects do not list their transactions.
        /// </summary>
        [XafDisplayName("Projekt"), ToolTip("Projekt za koji je roba vezana."), Index(5)]
        public Project Project
        {
            get => _Project;
            set => SetPropertyValue(nameof(Project), ref _Project, value);
        }

        /// <summary>
        /// Held as an absolute amount per its tooltip; Direction, not the sign of this value,
        /// distinguishes in from out.
        /// </summary>
        [XafDisplayName("Količina"), ToolTip("Apsolutna količina prometa."), Index(6)]
        public decimal Quantity
        {
            get => _Quantity;
            set => SetPropertyValue(nameof(Quantity), ref _Quantity, value);
        }

        /// <summary>
        /// Free text naming the source document; it is also the default display text of a
        /// transaction.
        /// </summary>
        [XafDisplayName("Vezani dokument"), ToolTip("Broj primke, prijenosnice ili radnog naloga koji je generirao transakciju."), Index(7)]
        [Size(100)]
        public string DocumentReference
        {
            get => _DocumentReference;
            set => SetPropertyValue(nameof(DocumentReference), ref _DocumentReference, value);
        }

        /// <summary>
        /// PersistentAlias lets XPO use the expression in database criteria and evaluate it in
        /// memory through EvaluateAlias. The result is Quantity times the integer value of
        /// Direction, so the enum's numeric values set the sign. Example: Quantity 5 with a
        /// Direction whose value is -1 gives -5.
        /// </summary>
        [XafDisplayName("Promet (Stanje)")]
        [PersistentAlias("Quantity * ToInt(Direction)")]
        public decimal SignedQuantity => (decimal)EvaluateAlias(nameof(SignedQuantity));
    }
}
