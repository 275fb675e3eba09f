/*
 * Abstract base for persistent objects that records creation, change and deletion time and user.
 * It also keeps a Minimax sync status that falls back to NotSynced when the object is edited after
 * being synced or exported. AfterConstruction fills the creation stamp and starts new objects as
 * NotSynced. OnSaving refreshes the change stamp for objects that are not deleted, and OnDeleting
 * fills the deletion stamp. OnChanged watches other property changes and performs the reset. The
 * user for every stamp comes from UserHelper with this object's session.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects;
using cydevex.Module.Code.Converter;
using cydevex.Module.Code.Helpers;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Xpo.Logger;
using DevExpress.ExpressApp.Security;
using cydevex.Module.Code.Attributes;
using cydevex.Module.BusinessObjects.Minimax.Enums;
using DevExpress.ExpressApp.Model;
using cydevex.Module.Code.Generic.Interfaces;

namespace cydevex.Module.Code.Generic {
    [NonPersistent]
    public abstract class cydevexBaseObject : BaseObject
    {


        private DateTime? createdOn;
        private ApplicationUser createdBy;
        private DateTime? changedOn;
        private ApplicationUser changedBy;
        private DateTime? deletedOn;
        private ApplicationUser deletedBy;
        private long? _MinimaxId;
        private SyncStatus _MinimaxSyncStatus;
        public cydevexBaseObject(Session session) : base(session) { }

        public override void AfterConstruction()
        {
            base.AfterConstruction();
            // DateTime.Now is local server time, so all stamps here are local rather than UTC.
            CreatedOn = DateTime.Now;
            CreatedBy = UserHelper.GetCurrentUser(Session);
            MinimaxSyncStatus = SyncStatus.NotSynced;
        }

        protected override void OnSaving() {
            base.OnSaving();
            // Skipped for deleted objects, so the change stamp keeps the last real edit while
            // OnDeleting records the deletion separately.
            if(!IsDeleted) {
                ChangedOn = DateTime.Now;
                ChangedBy = UserHelper.GetCurrentUser(Session);
            }
        }

        protected override void OnDeleting() {
            base.OnDeleting();
            DeletedOn = DateTime.Now;
            DeletedBy = UserHelper.GetCurrentUser(Session);
        }

        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            base.OnChanged(propertyName, oldValue, newValue);

            // Ne reagiramo ako je objekt u procesu učitavanja (XPView itd.)
            if (IsLoading || IsSaving) return;
            // Writing the sync fields themselves must not trigger a reset. Otherwise setting
            // SyncedApi after a sync would be undone at once, and the NotSynced assignment below
            // would re-enter this method.
            if (propertyName == nameof(MinimaxSyncStatus) ||
                propertyName == nameof(MinimaxId))
                return;

            // Poboljšana provjera: Ne resetiraj status ako se mijenja interno polje optimističkog zaključavanja
            if (propertyName == "OptimisticLockField" ||
                propertyName == "GCRecord")
                return;

            // Example: an Exported object gets a new value in any other property and drops to
            // NotSynced. Objects already NotSynced or in another status are left unchanged.
            if (MinimaxSyncStatus == SyncStatus.SyncedApi || MinimaxSyncStatus == SyncStatus.Exported)
            {
                if (oldValue != newValue)
                {
                    MinimaxSyncStatus = SyncStatus.NotSynced;
                }
            }
        }

        /// <summary>
        /// The six audit properties are hidden, read-only in the UI and marked
        /// DocumentSignatureIgnoreProperty. The lifecycle overrides above write them.
        /// </summary>
        [Browsable(false),
        DocumentSignatureIgnoreProperty,
        VisibleInListView(false),
        ModelDefault("AllowEdit", "False")]
        public DateTime? CreatedOn
        {
            get => createdOn;
            set => SetPropertyValue(nameof(CreatedOn), ref createdOn, value);
        }

        [Browsable(false),
        DocumentSignatureIgnoreProperty,
        VisibleInListView(false),
        ModelDefault("AllowEdit", "False")]
        public ApplicationUser CreatedBy
        {
            get => createdBy;
            set => SetPropertyValue(nameof(CreatedBy), ref createdBy, value);
        }

        [Browsable(false),
        DocumentSignatureIgnoreProperty,
        VisibleInListView(false),
        ModelDefault("AllowEdit", "False")]
        public DateTime? ChangedOn
        {
            get => changedOn;
            set => SetPropertyValue(nameof(ChangedOn), ref changedOn, value);
        }

        [Browsable(false),
        DocumentSignatureIgnoreProperty,
        VisibleInListView(false),
        ModelDefault("AllowEdit", "False")]
        public ApplicationUser ChangedBy
        {
            get => changedBy;
            set => SetPropertyValue(nameof(ChangedBy), ref changedBy, value);
        }

        [Browsable(false),
        DocumentSignatureIgnoreProperty,
        VisibleInListView(false),
        ModelDefault("AllowEdit", "False")]
        public DateTime? DeletedOn
        {
            get => deletedOn;
            set => SetPropertyValue(nameof(DeletedOn), ref deletedOn, value);
        }

        [Browsable(false),
        DocumentSignatureIgnoreProperty,
        VisibleInListView(false),
        ModelDefault("AllowEdit", "False")]
        public ApplicationUser DeletedBy
        {
            get => deletedBy;
            set => SetPropertyValue(nameof(DeletedBy), ref deletedBy, value);
        }

        /// <summary>
        /// Read-only in the UI; changing it is excluded in OnChanged, so it never resets the sync
        /// status.
        /// </summary>
        [
         ModelDefault("AllowEdit", "False"),
         XafDisplayName("Minimax ID"),
         VisibleInListView(false)]
        public long? MinimaxId
        {
            get => _MinimaxId;
            set => SetPropertyValue(nameof(MinimaxId), ref _MinimaxId, value);
        }
        /// <summary>
        /// Starts as NotSynced for new objects; OnChanged moves SyncedApi or Exported back to
        /// NotSynced on any tracked edit.
        /// </summary>
        [
            ModelDefault("AllowEdit", "False"),
            XafDisplayName("Status u računovodstvu")]
        public SyncStatus MinimaxSyncStatus
        {
            get => _MinimaxSyncStatus;
            set => SetPropertyValue(nameof(MinimaxSyncStatus), ref _MinimaxSyncStatus, value);
        }
    }
}
