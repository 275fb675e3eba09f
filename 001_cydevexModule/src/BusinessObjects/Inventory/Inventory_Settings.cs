/*
 * Holds the inventory module's settings as a single persisted record: the prefix for stock
 * transfer documents and how many recent receipts feed the moving average price. Every instance
 * reports the same fixed Guid as its key, so the table holds at most one row, and GetInstance
 * either loads that row or builds a new one in the caller's session. AfterConstruction, OnSaving
 * and OnDeleting stamp who created, changed or deleted the record and when, using the current user
 * from UserHelper.
 */
using System;
using DevExpress.Xpo;
using DevExpress.ExpressApp.DC;
using DevExpress.Data.Filtering;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Persistent.Base.General;
using System.ComponentModel;
using cydevex.Module.Code.Attributes;
using cydevex.Module.Code.Documents;
using DevExpress.ExpressApp;
using cydevex.Module.Code.Helpers;
using cydevex.Module.BusinessObjects.HR;
using LlamachantFramework.Module.Attributes; // POTREBAN ZA SINGLETON

namespace cydevex.Module.BusinessObjects.Inventory
{
    [SingletonBO]
    [DevExpress.ExpressApp.DC.XafDisplayName("Skladište Postavke")]
    [DevExpress.Xpo.Persistent("Inventory_Inventory_Settings")]
    public class Inventory_Settings : XPCustomObject
    {
        /// <summary>
        /// Shared by every instance through the Oid getter; it is the only key GetInstance looks
        /// up.
        /// </summary>
        private static Guid oid = Guid.Parse("e13407d0-c865-4ea3-9eff-4c542f4d1727");

        public Inventory_Settings(Session session) : base(session)
        {
        }

        /// <summary>
        /// Runs only for newly created objects, not for rows loaded from the database, so a stored
        /// receipt count is never reset to 10.
        /// </summary>
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            MovingAverageReceiptCount = 10;
            CreatedOn = DateTime.Now;
            CreatedBy = cydevex.Module.Code.Helpers.UserHelper.GetCurrentUser(Session);
        }

        /// <summary>
        /// The IsDeleted check keeps a delete from also overwriting ChangedOn and ChangedBy, which
        /// would hide who last edited the record.
        /// </summary>
        protected override void OnSaving()
        {
            base.OnSaving();
            if (!IsDeleted)
            {
                ChangedOn = DateTime.Now;
                ChangedBy = cydevex.Module.Code.Helpers.UserHelper.GetCurrentUser(Session);
            }
        }

        /// <summary>
        /// Stamps the deletion audit before the delete goes ahead, so DeletedOn and DeletedBy get
        /// saved along with the delete.
        /// </summary>
        protected override void OnDeleting()
        {
            base.OnDeleting();
            DeletedOn = DateTime.Now;
            DeletedBy = cydevex.Module.Code.Helpers.UserHelper.GetCurrentUser(Session);
        }


        [Key]
        [VisibleInDetailView(false), VisibleInListView(false), VisibleInLookupListView(false)]
        public Guid Oid { get => oid; set { } }

        public static Inventory_Settings GetInstance(IObjectSpace space)
        {
            // Expects an XPObjectSpace, since it needs that space's XPO Session for the lookup.
            return GetInstance((space as XPObjectSpace).Session);
        }

        public static Inventory_Settings GetInstance(Session session)
        {
            // Loads the settings row by the fixed key.
            var res = session.GetObjectByKey<Inventory_Settings>(oid);
            if (res == null)
            {
                // If no row exists yet, it returns a new object that AfterConstruction has filled
                // with defaults; it lives only in this session and is written to the table only
                // when the session commits.
                res = new Inventory_Settings(session);
            }
            return res;
        }

        #region Skladište Postavke

        /// <summary>
        /// The field initializer gives "MS" to new objects; for loaded rows, XPO replaces it with
        /// the stored value.
        /// </summary>
        private string _StockTransferPrefix = "MS";
        [DevExpress.ExpressApp.DC.XafDisplayName("Prefix Međuskladišnice")]
        public string StockTransferPrefix
        {
            get => _StockTransferPrefix;
            set => SetPropertyValue("StockTransferPrefix", ref _StockTransferPrefix, value);
        }

        /// <summary>
        /// AfterConstruction sets it to 10 on a new record.
        /// </summary>
        private int _MovingAverageReceiptCount;
        [DevExpress.ExpressApp.DC.XafDisplayName("Broj primki za prosjek cijene")]
        [DevExpress.Persistent.Base.ToolTip("Koliko zadnjih ulaznih računa/primki sustav gleda kada računa prosječnu cijenu artikla (npr. 10).")]
        public int MovingAverageReceiptCount
        {
            get => _MovingAverageReceiptCount;
            set => SetPropertyValue("MovingAverageReceiptCount", ref _MovingAverageReceiptCount, value);
        }



        #endregion Skladište Postavke

        #region Audit

        private DateTime? createdOn;
        [ModelDefault("AllowEdit", "False"), DocumentSignatureIgnoreProperty, VisibleInListView(false), DevExpress.ExpressApp.DC.XafDisplayName("Kreirano dana"), Browsable(false)]
        public DateTime? CreatedOn
        {
            get => createdOn;
            set => SetPropertyValue("CreatedOn", ref createdOn, value);
        }

        private ApplicationUser createdBy;
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False"), DocumentSignatureIgnoreProperty, DevExpress.ExpressApp.DC.XafDisplayName("Kreirao"), Browsable(false)]
        public ApplicationUser CreatedBy
        {
            get => createdBy;
            set => SetPropertyValue("CreatedBy", ref createdBy, value);
        }

        private DateTime? changedOn;
        [ModelDefault("AllowEdit", "False"), DocumentSignatureIgnoreProperty, VisibleInListView(false), DevExpress.ExpressApp.DC.XafDisplayName("Izmijenjeno dana"), Browsable(false)]
        public DateTime? ChangedOn
        {
            get => changedOn;
            set => SetPropertyValue("ChangedOn", ref changedOn, value);
        }

        private ApplicationUser changedBy;
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False"), DocumentSignatureIgnoreProperty, DevExpress.ExpressApp.DC.XafDisplayName("Izmijenio"), Browsable(false)]
        public ApplicationUser ChangedBy
        {
            get => changedBy;
            set => SetPropertyValue("ChangedBy", ref changedBy, value);
        }

        private DateTime? deletedOn;
        [ModelDefault("AllowEdit", "False"), DocumentSignatureIgnoreProperty, VisibleInListView(false), DevExpress.ExpressApp.DC.XafDisplayName("Obrisano dana"), Browsable(false)]
        public DateTime? DeletedOn
        {
            get => deletedOn;
            set => SetPropertyValue("DeletedOn", ref deletedOn, value);
        }

        private ApplicationUser deletedBy;
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False"), DocumentSignatureIgnoreProperty, DevExpress.ExpressApp.DC.XafDisplayName("Obrisao"), Browsable(false)]
        public ApplicationUser DeletedBy
        {
            get => deletedBy;
            set => SetPropertyValue("DeletedBy", ref deletedBy, value);
        }

        #endregion Audit
    }
}
