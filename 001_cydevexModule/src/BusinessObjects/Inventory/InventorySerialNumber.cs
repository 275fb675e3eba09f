/*
 * Tracks one physical piece of an inventory item by its serial number. It records the piece's
 * status, exact unit cost, warranty date, the project it is installed on and the goods receipt
 * line it arrived on. New records start InStock. OnChanged ties Status to InstalledOnProject, so
 * assigning or clearing a project moves the piece between Installed and InStock. Item, project and
 * receipt are association ends, so XPO keeps the matching lists on those objects in step.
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
using cydevex.Module.BusinessObjects.Purchasing;
using cydevex.Module.BusinessObjects.PM;
using cydevex.Module.Code.Inventory;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Purchasing;

namespace cydevex.Module.BusinessObjects.Inventory
{
    /// <summary>
    /// Individualni primjerak artikla s jedinstvenim serijskim brojem.
    /// Koristi se za artikle koji zahtijevaju Serijsku Identifikaciju (FIFO ovdje ne vrijedi, prati se svaki komad).
    /// </summary>
    [DefaultClassOptions]
    [NavigationItem("Skladište")]
    [XafDisplayName("Serijski brojevi")]
    [DefaultProperty(nameof(SerialNumber))]
    [Persistent("Inventory_InventorySerialNumber")]
    public class InventorySerialNumber : cydevexBaseObject
    {
        private InventoryItem _Item;
        private string _SerialNumber;
        private SerialNumberStatus _Status;
        private decimal _UnitCost;
        private DateTime? _WarrantyExpirationDate;
        
        // FK na PM (Projekt), čim se sklopi
        private Project _InstalledOnProject;
        
        // FK do primke s koje je zaprimljeno
        private GoodsReceiptItem _ReceiptItem; 

        public InventorySerialNumber(Session session) : base(session) { }

        public override void AfterConstruction()
        {
            // AfterConstruction runs only for objects created in code or the UI, not for rows
            // loaded from the database, so stored statuses are not overwritten here.
            base.AfterConstruction();
            Status = SerialNumberStatus.InStock;
        }

        // --- USINKRONIZACIJA LOGIKE ---
        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            base.OnChanged(propertyName, oldValue, newValue);

            // Loading and saving are not edits; without this guard, loading a piece could reset
            // its stored status from the project link.
            if (IsLoading || IsSaving) return;

            // Only a project change drives Status. Setting Status directly leaves
            // InstalledOnProject untouched, so the two can differ after a manual edit.
            if (propertyName == nameof(InstalledOnProject))
            {
                if (InstalledOnProject != null)
                {
                    Status = SerialNumberStatus.Installed;
                }
                else // Ako je maknuto iz projekta
                {
                    // Clearing the project returns InStock no matter what the status was before.
                    Status = SerialNumberStatus.InStock;
                }
            }
        }

        /// <summary>
        /// Required on save and paired with InventoryItem.SerialNumbers, which is aggregated, so
        /// the piece is deleted together with its item.
        /// </summary>
        [XafDisplayName("Artikl")]
        [Association("Item-SerialNumbers")]
        [RuleRequiredField(DefaultContexts.Save)]
        public InventoryItem Item
        {
            get => _Item;
            set => SetPropertyValue(nameof(Item), ref _Item, value);
        }

        /// <summary>
        /// Required on save and stored with a column length of 100 characters.
        /// </summary>
        [XafDisplayName("Serijski broj")]
        [RuleRequiredField(DefaultContexts.Save)]
        [Size(100)]
        public string SerialNumber
        {
            get => _SerialNumber;
            set => SetPropertyValue(nameof(SerialNumber), ref _SerialNumber, value);
        }

        [XafDisplayName("Status")]
        public SerialNumberStatus Status
        {
            get => _Status;
            set => SetPropertyValue(nameof(Status), ref _Status, value);
        }

        /// <summary>
        /// Read-only in views and shown with two decimals; for example, 1234.5 displays as 1,234.50
        /// under an English culture.
        /// </summary>
        [XafDisplayName("Točna nabavna cijena")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [ModelDefault("AllowEdit", "False")]
        public decimal UnitCost
        {
            get => _UnitCost;
            set => SetPropertyValue(nameof(UnitCost), ref _UnitCost, value);
        }

        /// <summary>
        /// Nullable: null means no warranty date is recorded.
        /// </summary>
        [XafDisplayName("Istek garancije")]
        public DateTime? WarrantyExpirationDate
        {
            get => _WarrantyExpirationDate;
            set => SetPropertyValue(nameof(WarrantyExpirationDate), ref _WarrantyExpirationDate, value);
        }

        /// <summary>
        /// Changing this from the UI or from code triggers the status update in OnChanged.
        /// </summary>
        [XafDisplayName("Ugrađeno na projekt")]
        [Association("Project-InstalledSerialNumbers")]
        public Project InstalledOnProject
        {
            get => _InstalledOnProject;
            set => SetPropertyValue(nameof(InstalledOnProject), ref _InstalledOnProject, value);
        }

        /// <summary>
        /// Links back to the goods receipt line the piece was received on, through the
        /// ReceiptItem-SerialNumbers association.
        /// </summary>
        [XafDisplayName("Stavka primke")]
        [Association("ReceiptItem-SerialNumbers")]
        public GoodsReceiptItem ReceiptItem
        {
            get => _ReceiptItem;
            set => SetPropertyValue(nameof(ReceiptItem), ref _ReceiptItem, value);
        }
    }
}
