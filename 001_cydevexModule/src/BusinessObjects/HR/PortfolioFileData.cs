/*
 * Persists one portfolio file attached to a resume, building on FileAttachmentBase for the file
 * itself and adding a document type plus audit stamps. Resume is the back-reference for
 * EmployeeResume.Portfolio, so setting it places the file in that resume's aggregated collection.
 * AfterConstruction sets an unknown document type and the creation stamp, OnSaving records the
 * last change unless the object is deleted, and OnDeleting records the deletion. Each of these
 * takes the current user from this object's session.
 */
using System;
using DevExpress.Persistent.Base;
using cydevex.Module.Code;
using cydevex.Module.Code.Attributes;
using cydevex.Module.Code.Helpers;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Xpo;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;

namespace cydevex.Module.BusinessObjects.HR {
    [PersistentAttribute("HR_PortfolioFileData")]
    public class PortfolioFileData : FileAttachmentBase {
        public PortfolioFileData(Session session) : base(session) { }

        /// <summary>
        /// The association name matches the one on EmployeeResume.Portfolio, which is how XPO pairs
        /// the two ends.
        /// </summary>
        [Persistent]
        [Association("Resume-PortfolioFileData")]
        public EmployeeResume Resume {
            get { return resume; }
            set { SetPropertyValue<EmployeeResume>("Resume", ref resume, value); }
        }

        public override void AfterConstruction() {
            base.AfterConstruction();
            // Writes the field directly instead of going through SetPropertyValue, so this initial
            // value raises no change notification.
            documentType = DocumentType.Unknown;
            CreatedOn = DateTime.Now;
            // This runs only when the object is first created, so loading an existing file keeps
            // its original creator and time.
            CreatedBy = UserHelper.GetCurrentUser(Session);
        }

        protected override void OnSaving() {
            base.OnSaving();
            // A deleted file keeps its last change stamp, and its deletion is recorded separately
            // in OnDeleting.
            if (IsDeleted == false) {
                ChangedOn = DateTime.Now;
                ChangedBy = UserHelper.GetCurrentUser(Session);
            }
        }

        protected override void OnDeleting() {
            // The deletion stamp is set after the base handling and uses the same session as the
            // rest of the object.
            base.OnDeleting();
            DeletedOn = DateTime.Now;
            DeletedBy = UserHelper.GetCurrentUser(Session);
        }

        /// <summary>
        /// Has no display attributes, so it appears under its property name. It starts as
        /// DocumentType.Unknown.
        /// </summary>
        DocumentType documentType;
        public DocumentType DocumentType {
            get { return documentType; }
            set { SetPropertyValue<DocumentType>("DocumentType", ref documentType, value); }
        }
        /// <summary>
        /// Protected, so derived classes can reach the backing field of Resume directly.
        /// </summary>
        protected EmployeeResume resume;
        DateTime? createdOn;
        /// <summary>
        /// These audit fields are read-only and hidden from list views. Unlike their HR_Settings
        /// counterparts, they are not marked Browsable false.
        /// </summary>
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Kreirano dana")]
        public DateTime? CreatedOn {
            get { return createdOn; }
            set { SetPropertyValue("CreatedOn", ref createdOn, value); }
        }
        ApplicationUser createdBy;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Kreirao")]
        public ApplicationUser CreatedBy {
            get { return createdBy; }
            set { SetPropertyValue<ApplicationUser>("CreatedBy", ref createdBy, value); }
        }
        DateTime? changedOn;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Izmijenjeno dana")]
        public DateTime? ChangedOn {
            get { return changedOn; }
            set { SetPropertyValue("ChangedOn", ref changedOn, value); }
        }
        ApplicationUser changedBy;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Izmijenio")]
        public ApplicationUser ChangedBy {
            get { return changedBy; }
            set { SetPropertyValue<ApplicationUser>("ChangedBy", ref changedBy, value); }
        }
        DateTime? deletedOn;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Obrisano dana")]
        public DateTime? DeletedOn {
            get { return deletedOn; }
            set { SetPropertyValue("DeletedOn", ref deletedOn, value); }
        }
        ApplicationUser deletedBy;
        [ModelDefault("AllowEdit", "False")]
        [DocumentSignatureIgnoreProperty]
        [VisibleInListView(false)]
        [XafDisplayName("Obrisao")]
        public ApplicationUser DeletedBy {
            get { return deletedBy; }
            set { SetPropertyValue<ApplicationUser>("DeletedBy", ref deletedBy, value); }
        }
    }
}
