/*
 * Holds one application-wide settings record for project management: the work order prefix plus
 * create, change and delete stamps. The key property always returns the same fixed Guid, so every
 * instance carries that key. GetInstance looks the record up by that key and, if no row exists,
 * creates a new unsaved object in the given session. Construction sets the default prefix and the
 * creation stamps. Saving stamps the changing user and time unless the object is being deleted,
 * and deleting stamps the deleting user and time.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System;
using System.ComponentModel;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Helpers;
using LlamachantFramework.Module.Attributes;

namespace cydevex.Module.BusinessObjects.PM
{
    [SingletonBO]
    [NavigationItem("Postavke")]
    [XafDisplayName("PM Postavke")]
    [Persistent("PM_PM_Settings")]
    public class PM_Settings : XPCustomObject
    {
        private string _workOrderPrefix;
        private DateTime? createdOn;
        private ApplicationUser createdBy;
        private DateTime? changedOn;
        private ApplicationUser changedBy;
        private DateTime? deletedOn;
        private ApplicationUser deletedBy;
        /// <summary>
        /// Fixed key shared by every instance; Oid returns it and GetInstance looks it up, so
        /// changing this value would leave already stored settings unreachable through GetInstance.
        /// </summary>
        private static readonly Guid oid = Guid.Parse("5a8b7921-e5c4-4d8b-a790-1c390587293a");

        public PM_Settings(Session session) : base(session)
        {
        }

        public override void AfterConstruction()
        {
            base.AfterConstruction();
            // Goes through the property setter, so the default is upper-cased the same way as any
            // value a user enters.
            this.WorkOrderPrefix = "RN";
            this.CreatedOn = DateTime.Now;
            this.CreatedBy = UserHelper.GetCurrentUser(this.Session);
        }

        protected override void OnSaving()
        {
            base.OnSaving();
            // Objects being deleted are skipped here; OnDeleting sets their deletion stamps
            // instead.
            if (!this.IsDeleted)
            {
                this.ChangedOn = DateTime.Now;
                this.ChangedBy = UserHelper.GetCurrentUser(this.Session);
            }
        }

        protected override void OnDeleting()
        {
            base.OnDeleting();
            this.DeletedOn = DateTime.Now;
            this.DeletedBy = UserHelper.GetCurrentUser(this.Session);
        }

        [VisibleInDetailView(false)]
        [VisibleInListView(false)]
        [VisibleInLookupListView(false)]
        [Key]
        public Guid Oid
        {
            // The setter ignores its value, so the key stays the fixed Guid whatever XPO or the UI
            // assigns.
            get => oid;
            set { }
        }

        public static PM_Settings GetInstance(IObjectSpace space)
        {
            // The object space must be an XPObjectSpace, because the cast result is dereferenced
            // directly to reach its Session for the session overload.
            return GetInstance((space as XPObjectSpace).Session);
        }

        public static PM_Settings GetInstance(Session session)
        {
            // GetObjectByKey returns null when no row has the fixed key, for example on first use.
            // The new object then exists only in this session and is stored only when the caller
            // commits it.
            var settings = session.GetObjectByKey<PM_Settings>(oid);
            if (settings is null)
            {
                settings = new PM_Settings(session);
            }
            return settings;
        }

        [XafDisplayName("Prefiks radnog naloga")]
        [ToolTip(
            "Osnovni prefiks za generiranje radnih naloga. Ako projekt ima svoju oznaku, ona će se dodati ispred ovog prefiksa."
        )]
        [Size(10)]
        public string WorkOrderPrefix
        {
            get => _workOrderPrefix;
            // Null stays null. Other values are upper-cased with the current culture before being
            // stored, so "rn" is kept as "RN". Size(10) limits the column to ten characters.
            set => SetPropertyValue(nameof(WorkOrderPrefix), ref _workOrderPrefix, value?.ToUpper());
        }

        [VisibleInListView(false)]
        [XafDisplayName("Kreirano dana")]
        [ModelDefault("AllowEdit", "False")]
        [Browsable(false)]
        public DateTime? CreatedOn
        {
            get => createdOn;
            set => SetPropertyValue(nameof(CreatedOn), ref createdOn, value);
        }

        [VisibleInListView(false)]
        [XafDisplayName("Kreirao")]
        [ModelDefault("AllowEdit", "False")]
        [Browsable(false)]
        public ApplicationUser CreatedBy
        {
            get => createdBy;
            set => SetPropertyValue(nameof(CreatedBy), ref createdBy, value);
        }

        [VisibleInListView(false)]
        [XafDisplayName("Izmijenjeno dana")]
        [ModelDefault("AllowEdit", "False")]
        [Browsable(false)]
        public DateTime? ChangedOn
        {
            get => changedOn;
            set => SetPropertyValue(nameof(ChangedOn), ref changedOn, value);
        }

        [VisibleInListView(false)]
        [XafDisplayName("Izmijenio")]
        [ModelDefault("AllowEdit", "False")]
        [Browsable(false)]
        public ApplicationUser ChangedBy
        {
            get => changedBy;
            set => SetPropertyValue(nameof(ChangedBy), ref changedBy, value);
        }

        [VisibleInListView(false)]
        [XafDisplayName("Obrisano dana")]
        [ModelDefault("AllowEdit", "False")]
        [Browsable(false)]
        public DateTime? DeletedOn
        {
            get => deletedOn;
            set => SetPropertyValue(nameof(DeletedOn), ref deletedOn, value);
        }

        [VisibleInListView(false)]
        [XafDisplayName("Obrisao")]
        [ModelDefault("AllowEdit", "False")]
        [Browsable(false)]
        public ApplicationUser DeletedBy
        {
            get => deletedBy;
            set => SetPropertyValue(nameof(DeletedBy), ref deletedBy, value);
        }
    }
}
