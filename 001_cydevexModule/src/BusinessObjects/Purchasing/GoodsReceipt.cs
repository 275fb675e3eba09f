/*
 * Stores a goods receipt with its header data and owned item lines, and posts it to inventory when
 * it enters Posted status. OnSaving compares Status with _oldStatus, which is captured at
 * construction, at load and after posting, so posting runs on a transition into Posted. Posting
 * creates an inbound inventory transaction for each valid line and updates the item's last and
 * moving-average purchase prices before saving the item. Once Status is Posted, the appearance
 * rule disables every field.
 */
using System;
using System.ComponentModel;
using System.Linq;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.BusinessObjects.Purchasing
{
 // ReSharper disable once InconsistentNaming
 [DefaultClassOptions, XafDisplayName("Primka"), NavigationItem("Nabava"), Appearance("DisableGoodsReceiptIfPosted", Criteria = "Status = 'Posted'", Enabled = false, TargetItems = "*"), DefaultProperty("ReceiptNumber")]
 [Persistent("Purchasing_GoodsReceipt")]
 // ReSharper disable once InconsistentNaming
 public class GoodsReceipt : cydevex.Module.Code.Common.cydevexBaseObject
 {
 /// <summary>
 /// Status as last loaded or posted, kept so OnSaving can tell a new transition into Posted from an
 /// already posted receipt.
 /// </summary>
 private cydevex.Module.Code.Purchasing.DocumentStatus _oldStatus;

 public GoodsReceipt(DevExpress.Xpo.Session session) : base(session) { }
 public override void AfterConstruction()
 {
 base.AfterConstruction();
 this.ReceiptDate = DateTime.Today;
 // New receipts start as Draft with a matching _oldStatus, so saving them in Posted status
 // triggers posting.
 this.Status = Code.Purchasing.DocumentStatus.Draft;
 this._oldStatus = Code.Purchasing.DocumentStatus.Draft;
 }

 protected override void OnLoaded()
 {
 base.OnLoaded();
 // Captures the stored status so a receipt loaded as Posted does not post its lines again when
 // saved.
 _oldStatus = this.Status;
 }

 private cydevex.Module.Code.Purchasing.DocumentStatus _Status;
 [ImmediatePostData, XafDisplayName("Status dokumenta"), ToolTip("Samo zaključeni dokumenti ažuriraju zalihe i cijene."), Index(6)]
 public cydevex.Module.Code.Purchasing.DocumentStatus Status
 {
 get { return _Status; }
 set { SetPropertyValue("Status", ref _Status, value); }
 }

 private string _ReceiptNumber;
 [XafDisplayName("Broj primke / Računa"), RuleRequiredField, Index(0)]
 [Size(50)]
 public string ReceiptNumber
 {
 get { return _ReceiptNumber; }
 set { SetPropertyValue("ReceiptNumber", ref _ReceiptNumber, value); }
 }

 private cydevex.Module.BusinessObjects.PM.Project _Project;
 [XafDisplayName("Zadani projekt"),ToolTip("Projekt za koji se zaprima roba. Prenosi se automatski na stavke."), Index(5)]
 public cydevex.Module.BusinessObjects.PM.Project Project
 {
 get { return _Project; }
 set { SetPropertyValue("Project", ref _Project, value); }
 }

 private DateTime _ReceiptDate;
 [XafDisplayName("Datum zaprimanja"), RuleRequiredField, Index(1)]
 public DateTime ReceiptDate
 {
 get { return _ReceiptDate; }
 set { SetPropertyValue("ReceiptDate", ref _ReceiptDate, value); }
 }

 private cydevex.Module.BusinessObjects.CRM.Company _Supplier;
 [XafDisplayName("Dobavljač"), RuleRequiredField, Index(2)]
 public cydevex.Module.BusinessObjects.CRM.Company Supplier
 {
 get { return _Supplier; }
 set { SetPropertyValue("Supplier", ref _Supplier, value); }
 }

 private cydevex.Module.BusinessObjects.Inventory.Warehouse _TargetWarehouse;
 [XafDisplayName("Skladište ulaza"), RuleRequiredField, Index(3),ToolTip("Na koje skladište roba ulazi (najčešće Glavno skladište).")]
 public cydevex.Module.BusinessObjects.Inventory.Warehouse TargetWarehouse
 {
 get { return _TargetWarehouse; }
 set { SetPropertyValue("TargetWarehouse", ref _TargetWarehouse, value); }
 }

 private PurchaseOrder _RelatedPurchaseOrder;
 [XafDisplayName("Povezana narudžbenica"), Index(4)]
 public PurchaseOrder RelatedPurchaseOrder
 {
 get { return _RelatedPurchaseOrder; }
 set { SetPropertyValue("RelatedPurchaseOrder", ref _RelatedPurchaseOrder, value); }
 }

 /// <summary>
 /// Aggregated: the lines belong to the receipt and are deleted with it.
 /// </summary>
 [XafDisplayName("Stavke primke"), Association("GoodsReceipt-Items"), Aggregated]
 public XPCollection<GoodsReceiptItem> Items { get { return GetCollection<GoodsReceiptItem>("Items"); } }

 protected override void OnSaving()
 {
 base.OnSaving();

 // Ako je status promijenjen u Posted
 if (!IsDeleted && this.Status == cydevex.Module.Code.Purchasing.DocumentStatus.Posted && _oldStatus != cydevex.Module.Code.Purchasing.DocumentStatus.Posted)
 {
 PostReceiptToLedger();
 // Set right after posting so a second save of the same instance creates no duplicate
 // transactions.
 _oldStatus = this.Status;
 }
 }

 /// <summary>
 /// Runs inside OnSaving, so new transactions and item changes are made in the receipt's own
 /// session.
 /// </summary>
 private void PostReceiptToLedger()
{
 // 1. Dohvati postavke da znamo koliko zadnjih primki uzeti (default 10)
 var inventSettings = cydevex.Module.BusinessObjects.Inventory.Inventory_Settings.GetInstance(this.Session);
 // A setting of zero or less falls back to 10 earlier receipts.
 int historyCount = inventSettings.MovingAverageReceiptCount > 0 ? inventSettings.MovingAverageReceiptCount : 10;

 // Each transaction takes the line's project, or the receipt's project when the line has none.
 foreach (var item in this.Items)
 {
 // Lines that are deleted, have no item or have no positive base quantity get no transaction and
 // leave prices untouched.
 if (item.IsDeleted || item.Item == null || item.BaseQuantity <= 0) continue;

 // 2. Kreiraj Inventory Ledger zapis (Ulaz robe)
 var transaction = new cydevex.Module.BusinessObjects.Inventory.InventoryTransaction(this.Session)
 {
 TransactionDate = this.ReceiptDate,
 Type = cydevex.Module.Code.Inventory.TransactionType.GoodsReceipt,
 Direction = cydevex.Module.Code.Inventory.TransactionDirection.In, // PLUS (Povećava zalihu)
 Item = item.Item,
 Warehouse = this.TargetWarehouse,
 Project = item.Project ?? this.Project,
 Quantity = item.BaseQuantity,
 DocumentReference = $"Primka: {this.ReceiptNumber}"
 };

 // 3. ZADNJA NABAVNA CIJENA - Osvježi to polje na kartici robe
 item.Item.LastPurchasePrice = item.BasePurchasePrice;

 // 4. POMIČNI PROSJEK (kroz upit nad bazom)
 var history = new DevExpress.Xpo.XPQuery<GoodsReceiptItem>(this.Session)
 .Where(r => r.Item.Oid == item.Item.Oid 
 && r != item 
 && !r.IsDeleted 
 && r.GoodsReceipt.Status == Code.Purchasing.DocumentStatus.Posted
 && r.BasePurchasePrice > 0)
 .OrderByDescending(r => r.GoodsReceipt.ReceiptDate)
 .Take(historyCount)
 .ToList();

 // Izračunaj prosjek
 decimal totalSum = item.BasePurchasePrice;
 // The current line's price counts once, plus up to historyCount earlier posted lines of the same
 // item with a positive price, newest receipt date first. Example: current 12 with history 10 and
 // 8 gives (12 + 10 + 8) / 3 = 10.
 int totalCount = 1;

 foreach (var prevItem in history)
 {
 totalSum += prevItem.BasePurchasePrice;
 totalCount++;
 }

 // totalCount starts at 1, so the division never sees zero, even with no history.
 item.Item.AveragePurchasePrice = totalSum / totalCount;

 // 5. Spremi artikl
 item.Item.Save();
 }
}
 }
}
