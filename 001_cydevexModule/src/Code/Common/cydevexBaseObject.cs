/*
 * Abstract persistent base that stamps audit fields and tracks whether each record must be re-sent
 * to the Minimax accounting system. AfterConstruction stamps creation and marks new objects
 * NotSynced. OnSaving refreshes the change stamp unless the object is deleted, and OnDeleting
 * records the deletion. OnChanged resets MinimaxSyncStatus to NotSynced when an edit reaches an
 * object that was already SyncedApi or Exported. All audit properties carry
 * DocumentSignatureIgnoreProperty, which keeps them out of signature payloads.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects;
using cydevex.Module.Code.Attributes;
using cydevex.Module.Code.Minimax;

namespace cydevex.Module.Code.Common
{
    /// <summary>
    /// Osnovna baza za sve poslovne objekte portala.
    /// Nasljeđuje BaseObject i automatski upravlja audit trailom (CreatedOn, CreatedBy, ChangedOn, ChangedBy, DeletedOn, DeletedBy),
    /// te sadrži infrastrukturu za integraciju sa Minimax računovodstvenim sustavom.
    /// </summary>
    [global::DevExpress.Xpo.NonPersistent]
    public abstract class cydevexBaseObject : DevExpress.Persistent.BaseImpl.BaseObject
    {
        public cydevexBaseObject(Session session) : base(session)
        {
        }

        /// <summary>
        /// In XPO this runs only for newly created objects, never for ones loaded from the
        /// database. CreatedBy stays null when UserHelper finds no security system or no Guid user
        /// id, for example in background work.
        /// </summary>
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            CreatedOn = DateTime.Now;
            CreatedBy = Code.Helpers.UserHelper.GetCurrentUser(Session);
            MinimaxSyncStatus = SyncStatus.NotSynced;
        }

        protected override void OnSaving()
        {
            base.OnSaving();
            // Deleted objects keep their last edit stamp. The deletion itself is recorded in
            // OnDeleting.
            if (!IsDeleted)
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

        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            base.OnChanged(propertyName, oldValue, newValue);

            // Values assigned while loading from the database or during a save, including the
            // ChangedOn stamp set in OnSaving, must not reset the sync status. The checks below
            // also skip sync bookkeeping fields and XPO system fields.
            if (IsLoading || IsSaving)
                return;

            // Ne označavati kao izmijenjeno ako se mijenjaju samo sistemska svojstva ili identifikatori sinkronizacije
            if (propertyName == nameof(MinimaxSyncStatus) || 
                propertyName == nameof(MinimaxId) || 
                propertyName == "OptimisticLockField" || 
                propertyName == "GCRecord")
                return;

            // Only records already pushed through the API or exported go back to NotSynced.
            // Example: editing an Exported record's property makes it NotSynced, so the next sync
            // picks it up again. Records that are already NotSynced are left as they are.
            if (MinimaxSyncStatus == SyncStatus.SyncedApi || MinimaxSyncStatus == SyncStatus.Exported)
            {
                if (oldValue != newValue)
                {
                    // This assignment raises OnChanged again for MinimaxSyncStatus, and that
                    // nested call returns at the property-name check above, so it does not recurse
                    // further.
                    MinimaxSyncStatus = SyncStatus.NotSynced;
                }
            }
        }

        [Browsable(false)]
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        public DateTime? CreatedOn
        {
            get { return createdOn; }
            set { SetPropertyValue(nameof(CreatedOn), ref createdOn, value); }
        }
        private DateTime? createdOn;

        [Browsable(false)]
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        public ApplicationUser? CreatedBy
        {
            get { return createdBy; }
            set { SetPropertyValue(nameof(CreatedBy), ref createdBy, value); }
        }
        private ApplicationUser? createdBy;

        [Browsable(false)]
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        public DateTime? ChangedOn
        {
            get { return changedOn; }
            set { SetPropertyValue(nameof(ChangedOn), ref changedOn, value); }
        }
        private DateTime? changedOn;

        [Browsable(false)]
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        public ApplicationUser? ChangedBy
        {
            get { return changedBy; }
            set { SetPropertyValue(nameof(ChangedBy), ref changedBy, value); }
        }
        private ApplicationUser? changedBy;

        [Browsable(false)]
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        public DateTime? DeletedOn
        {
            get { return deletedOn; }
            set { SetPropertyValue(nameof(DeletedOn), ref deletedOn, value); }
        }
        private DateTime? deletedOn;

        [Browsable(false)]
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        public ApplicationUser? DeletedBy
        {
            get { return deletedBy; }
            set { SetPropertyValue(nameof(DeletedBy), ref deletedBy, value); }
        }
        private ApplicationUser? deletedBy;

        #region Minimax integracija

        /// <summary>
        /// MinimaxId holds the identifier from the accounting system. Changing it never marks the
        /// record as needing a resync.
        /// </summary>
        [XafDisplayName("Minimax ID")]
        [VisibleInListView(false)]
        [ModelDefault("AllowEdit", "False")]
        public long? MinimaxId
        {
            get { return _MinimaxId; }
            set { SetPropertyValue(nameof(MinimaxId), ref _MinimaxId, value); }
        }
        private long? _MinimaxId;

        /// <summary>
        /// The status is read-only in the UI. It starts as NotSynced in AfterConstruction and is
        /// reset by OnChanged.
        /// </summary>
        [XafDisplayName("Status u računovodstvu")]
        [ModelDefault("AllowEdit", "False")]
        public SyncStatus MinimaxSyncStatus
        {
            get { return _MinimaxSyncStatus; }
            set { SetPropertyValue(nameof(MinimaxSyncStatus), ref _MinimaxSyncStatus, value); }
        }
        private SyncStatus _MinimaxSyncStatus;

        #endregion
    }
}
