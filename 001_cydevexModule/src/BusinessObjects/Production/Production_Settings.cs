/*
 * Single settings record for the production module, holding ProductionOrderPrefix plus audit
 * stamps. Every instance shares one fixed Guid key, so GetInstance looks that key up in a session
 * and returns either the stored row or a new, unsaved one. Creation, change and deletion times and
 * users are stamped in AfterConstruction, OnSaving and OnDeleting, in the same way as on
 * ApplicationUser, using UserHelper.GetCurrentUser.
 */
namespace cydevex.Module.BusinessObjects.Production {
    using System;
    using DevExpress.Xpo;
    using DevExpress.ExpressApp;
    using DevExpress.ExpressApp.DC;
    using DevExpress.ExpressApp.Model;
    using DevExpress.Persistent.Base;
    using global::System.ComponentModel;
    using cydevex.Module.Code.Attributes;

    using LlamachantFramework.Module.Attributes;

    /// <summary>
    /// Derives from XPCustomObject, so the class supplies its own key instead of an inherited Oid.
    /// </summary>
    [Persistent("Production_Production_Settings")]
    [SingletonBO]
    [XafDisplayName("Proizvodnja Postavke")]
    public class Production_Settings : XPCustomObject {

        public Production_Settings(Session session)
            : base(session) { }

        public override void AfterConstruction()
        {
            base.AfterConstruction();
            CreatedOn = DateTime.Now;
            CreatedBy = Code.Helpers.UserHelper.GetCurrentUser(Session);

        }

        protected override void OnSaving()
        {
            base.OnSaving();
            // Change stamps are skipped on saves that belong to a deletion.
            if (!(this.IsDeleted))
            {
                ChangedOn = DateTime.Now;
                ChangedBy = Code.Helpers.UserHelper.GetCurrentUser(Session);
            }
        }

        protected override void OnDeleting()
        {
            base.OnDeleting();
            DeletedOn = DateTime.Now;
            DeletedBy = Code.Helpers.UserHelper.GetCurrentUser(Session);
        }
        /// <summary>
        /// Static and shared by all instances, this is the only key any Production_Settings object
        /// can report.
        /// </summary>
        private static Guid oid = Guid.Parse("7fc8d8fb-1d4a-4bef-93a4-78cd602080cf");


        [Key]
        [VisibleInDetailView(false)]
        [VisibleInListView(false)]
        [VisibleInLookupListView(false)]
        public Guid Oid
        {
            get
            {
                return oid;
            }
            // Assignments are ignored, so Oid always reports the fixed value.
            set
            {
                return;
            }
        }
        /// <summary>
        /// Expects an XPObjectSpace, takes its session and hands the lookup to the Session
        /// overload.
        /// </summary>
        public static Production_Settings GetInstance(IObjectSpace space)
        {
            return GetInstance((space as DevExpress.ExpressApp.Xpo.XPObjectSpace).Session);
        }
        public static Production_Settings GetInstance(Session session)
        {
            // Looks up the row by the fixed key. If it is missing, a new object is built in this
            // session and becomes the stored singleton only when that session is saved.
            Production_Settings instance = session.GetObjectByKey<Production_Settings>(oid);
            if (instance == null)
            {
                instance = new Production_Settings(session);
            }
            return instance;
        }
        /// <summary>
        /// Default for a new settings record. A stored value replaces it when the row is loaded.
        /// </summary>
        private string _ProductionOrderPrefix = "PRN";
        [XafDisplayName("Prefix Radnog naloga")]
        public string ProductionOrderPrefix
        {
            get { return _ProductionOrderPrefix; }
            set { SetPropertyValue(nameof(ProductionOrderPrefix), ref _ProductionOrderPrefix, value); }
        }
        private DateTime? createdOn;

        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Kreirano dana")]
        [Browsable(false)]
        public DateTime? CreatedOn
        {
            get => createdOn;
            set => SetPropertyValue(nameof(CreatedOn), ref createdOn, value);
        }

        private ApplicationUser createdBy;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Kreirao")]
        [Browsable(false)]
        public ApplicationUser CreatedBy
        {
            get { return createdBy; }
            set { SetPropertyValue(nameof(CreatedBy), ref createdBy, value); }
        }

        private DateTime? changedOn;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Izmijenjeno dana")]
        [Browsable(false)]
        public DateTime? ChangedOn
        {
            get => changedOn;
            set => SetPropertyValue(nameof(ChangedOn), ref changedOn, value);
        }
        private ApplicationUser changedBy;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Izmijenio")]
        [Browsable(false)]
        public ApplicationUser ChangedBy
        {
            get { return changedBy; }
            set { SetPropertyValue(nameof(ChangedBy), ref changedBy, value); }
        }
        private DateTime? deletedOn;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Obrisano dana")]
        [Browsable(false)]
        public DateTime? DeletedOn
        {
            get => deletedOn;
            set => SetPropertyValue(nameof(DeletedOn), ref deletedOn, value);
        }
        private ApplicationUser deletedBy;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Obrisao")]
        [Browsable(false)]
        public ApplicationUser DeletedBy
        {
            get { return deletedBy; }
            set { SetPropertyValue(nameof(DeletedBy), ref deletedBy, value); }
        }
    }
}
