/*
 * Persists one purchasing settings record: document prefixes, three approval amount thresholds, a
 * supplier evaluation report, and stamps of who created, changed and deleted it. Every instance
 * reports the same fixed Guid as its key, so GetInstance loads the one stored row by that key or,
 * when none exists, returns a new object in the given session. The audit stamps are filled by the
 * XPO lifecycle hooks: AfterConstruction when a new object is created, OnSaving on each save of an
 * object not marked deleted, and OnDeleting on delete.
 */
using System;
using System.ComponentModel;
using cydevex.Module.Code.Attributes;
using cydevex.Module.Code.Helpers;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;

namespace cydevex.Module.BusinessObjects.Purchasing
{
    [LlamachantFramework.Module.Attributes.SingletonBOAttribute]
    [NavigationItem("Nabava")]
    [XafDisplayName("Nabava Postavke")]
    [Persistent("Purchasing_Purchasing_Settings")]
    public class Purchasing_Settings : XPCustomObject
    {
        private DevExpress.Persistent.BaseImpl.ReportDataV2 _SupplierEvaluationReport;
        /// <summary>
        /// Single key shared by all instances; Oid returns it no matter what is assigned, which is
        /// what makes lookup by this value find the one settings row.
        /// </summary>
        private static Guid oid = Guid.Parse("8688c1e5-dd66-417a-af48-71cb0682a9ae");

        public Purchasing_Settings(Session session) : base(session) { }

        public override void AfterConstruction()
        {
            base.AfterConstruction();
            // XPO calls AfterConstruction for newly created objects, not when loading stored ones,
            // so these creation stamps are written once and then kept from the database.
            CreatedOn = DateTime.Now;
            CreatedBy = UserHelper.GetCurrentUser(Session);
        }
        protected override void OnSaving()
        {
            base.OnSaving();
            // A deleted object keeps its last change stamps, so the delete itself is recorded only
            // in DeletedOn and DeletedBy.
            if (!IsDeleted)
            {
                ChangedOn = DateTime.Now;
                ChangedBy = UserHelper.GetCurrentUser(Session);
            }
        }
        protected override void OnDeleting()
        {
            base.OnDeleting();
            DeletedOn = DateTime.Now;
            DeletedBy = UserHelper.GetCurrentUser(Session);
        }

        /// <summary>
        /// The empty setter discards every assigned value, so the key can never differ from the
        /// static oid.
        /// </summary>
        [Key]
        [VisibleInDetailView(false)]
        [VisibleInListView(false)]
        [VisibleInLookupListView(false)]
        public Guid Oid { get => oid; set { } }
        /// <summary>
        /// Takes the XPO session behind the object space and uses the Session overload, so both
        /// paths share one lookup.
        /// </summary>
        public static Purchasing_Settings GetInstance(IObjectSpace space) { return GetInstance((space as XPObjectSpace).Session); }
        /// <summary>
        /// When no row with the fixed key exists, the new object already carries that key, so
        /// saving it creates the one settings row rather than a second one.
        /// </summary>
        public static Purchasing_Settings GetInstance(Session session) { return session.GetObjectByKey<Purchasing_Settings>(oid) ?? new Purchasing_Settings(session); }

        [XafDisplayName("Izvještaj o evaluaciji dobavljača")]
        public DevExpress.Persistent.BaseImpl.ReportDataV2 SupplierEvaluationReport { get => _SupplierEvaluationReport; set => SetPropertyValue(nameof(SupplierEvaluationReport), ref _SupplierEvaluationReport, value); }

        /// <summary>
        /// The initializer applies to new objects; a loaded record replaces it with the stored
        /// value. Size(20) caps the column length.
        /// </summary>
        private string _RequisitionPrefix = "ZAHT";
        [XafDisplayName("Oznaka za Zahtjevnicu (Prefix)")]
        [Size(20)]
        public string RequisitionPrefix { get => _RequisitionPrefix; set => SetPropertyValue(nameof(RequisitionPrefix), ref _RequisitionPrefix, value); }

        private string _PurchaseOrderPrefix = "NAR";
        [XafDisplayName("Oznaka za Narudžbenicu (Prefix)")]
        [Size(20)]
        public string PurchaseOrderPrefix { get => _PurchaseOrderPrefix; set => SetPropertyValue(nameof(PurchaseOrderPrefix), ref _PurchaseOrderPrefix, value); }

        /// <summary>
        /// Defaults to 0 on a new record. This threshold and the two below are independent values,
        /// and nothing here enforces any order among them.
        /// </summary>
        private decimal _ApprovalDepartmentHead;
        [XafDisplayName("Iznos odobrenja - Šef odjela")]
        [ToolTip("Iznad ovog iznosa mora odobriti šef odjela.")]
        public decimal ApprovalDepartmentHead { get => _ApprovalDepartmentHead; set => SetPropertyValue(nameof(ApprovalDepartmentHead), ref _ApprovalDepartmentHead, value); }

        private decimal _ApprovalSpecialist;
        [XafDisplayName("Iznos odobrenja - Specijalist nabave")]
        [ToolTip("Iznad ovog iznosa mora odobriti specijalist nabave.")]
        public decimal ApprovalSpecialist { get => _ApprovalSpecialist; set => SetPropertyValue(nameof(ApprovalSpecialist), ref _ApprovalSpecialist, value); }

        private decimal _ApprovalDirector;
        [XafDisplayName("Iznos odobrenja - Direktor")]
        [ToolTip("Iznad ovog iznosa mora odobriti direktor.")]
        public decimal ApprovalDirector { get => _ApprovalDirector; set => SetPropertyValue(nameof(ApprovalDirector), ref _ApprovalDirector, value); }

        /// <summary>
        /// This and the other audit fields are hidden and read-only in the UI and ignored by
        /// document signatures; within this class they are set only by the lifecycle hooks above.
        /// </summary>
        private DateTime? createdOn = null;
        [XafDisplayName("Kreirano dana")]
        [Browsable(false)]
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty()]
        public DateTime? CreatedOn { get => createdOn; set => SetPropertyValue(nameof(CreatedOn), ref createdOn, value); }

        private ApplicationUser createdBy;
        [XafDisplayName("Kreirao")]
        [Browsable(false)]
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty()]
        public ApplicationUser CreatedBy { get => createdBy; set => SetPropertyValue(nameof(CreatedBy), ref createdBy, value); }

        private DateTime? changedOn = null;
        [XafDisplayName("Izmijenjeno dana")]
        [Browsable(false)]
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty()]
        public DateTime? ChangedOn { get => changedOn; set => SetPropertyValue(nameof(ChangedOn), ref changedOn, value); }

        private ApplicationUser changedBy;
        [XafDisplayName("Izmijenio")]
        [Browsable(false)]
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty()]
        public ApplicationUser ChangedBy { get => changedBy; set => SetPropertyValue(nameof(ChangedBy), ref changedBy, value); }

        private DateTime? deletedOn = null;
        [XafDisplayName("Obrisano dana")]
        [Browsable(false)]
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty()]
        public DateTime? DeletedOn { get => deletedOn; set => SetPropertyValue(nameof(DeletedOn), ref deletedOn, value); }

        private ApplicationUser deletedBy;
        [XafDisplayName("Obrisao")]
        [Browsable(false)]
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty()]
        public ApplicationUser DeletedBy { get => deletedBy; set => SetPropertyValue(nameof(DeletedBy), ref deletedBy, value); }
    }
}
