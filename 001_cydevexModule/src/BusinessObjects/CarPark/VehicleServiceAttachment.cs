/*
 * Defines a file attached to a vehicle service record. It is linked through the
 * Service-Attachments association and owns an aggregated FileData object. The upload date is
 * stamped when the object is created. FileName and IsImage are computed from the file on every
 * read, and ImagePreview passes the file content to an image editor only for recognised picture
 * extensions. An appearance rule hides that preview in the detail view for other files or when no
 * file is set.
 */
using System;
using System.ComponentModel;
using System.IO;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.CarPark {
    [DefaultClassOptions]
    [ImageName("BO_FileAttachment")]
    [DefaultProperty(nameof(FileName))]
    [Persistent("CarPark_VehicleServiceAttachment")]
    [Appearance("HideServiceImagePreviewForNonImages", TargetItems = nameof(ImagePreview),
    Criteria = "IsImage = False Or File Is Null", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide, Context = "DetailView")]
    public class VehicleServiceAttachment : cydevexBaseObject {
        public VehicleServiceAttachment(Session session) : base(session) { }
        public override void AfterConstruction() {
            base.AfterConstruction();
            // Runs only for new objects, so reopening an existing attachment keeps its original
            // upload time.
            UploadDate = DateTime.Now;
        }

        private VehicleService _service;
        [XafDisplayName("Servisni zapis")]
        [Association("Service-Attachments")]
        [RuleRequiredField(DefaultContexts.Save)]
        [Index(0)]
        public VehicleService Service {
            get => _service; set => SetPropertyValue(nameof(Service), ref _service, value);
        }

        private FileData _file;
        /// <summary>
        /// Aggregated makes the FileData part of this attachment, so it is deleted together with
        /// it. ImmediatePostData posts a newly picked file at once, so the preview visibility rule
        /// is re-evaluated before saving.
        /// </summary>
        [XafDisplayName("Datoteka / Račun")]
        [RuleRequiredField(DefaultContexts.Save)]
        [Aggregated, ExpandObjectMembers(ExpandObjectMembers.Never), ImmediatePostData]
        [Index(1)]
        public FileData File {
            get => _file; set => SetPropertyValue(nameof(File), ref _file, value);
        }

        private string _description;
        [XafDisplayName("Opis privitka"), Size(250)]
        [Index(2)]
        public string Description {
            get => _description; set => SetPropertyValue(nameof(Description), ref _description, value);
        }

        private DateTime _uploadDate;
        [XafDisplayName("Datum prijenosa"), ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}")]
        [Index(3)]
        public DateTime UploadDate {
            get => _uploadDate; set => SetPropertyValue(nameof(UploadDate), ref _uploadDate, value);
        }

        [VisibleInListView(false), VisibleInDetailView(false)]
        public string FileName => File?.FileName;

        [Browsable(false)]
        public bool IsImage {
            get {
                // A missing file or empty name counts as not an image, which also keeps
                // Path.GetExtension from receiving null.
                if (string.IsNullOrEmpty(FileName)) return false;
                // The comparison is case-insensitive: "photo.JPG" yields ".jpg" and counts as an
                // image. A name with no extension yields an empty string and fails every check.
                string ext = Path.GetExtension(FileName).ToLowerInvariant();
                return ext == ".jpg" || ext == ".jpeg" || ext == ".png" || ext == ".bmp" || ext == ".gif" || ext == ".webp";
            }
        }

        [XafDisplayName("Pretpregled slike")]
        [ImageEditor(DetailViewImageEditorMode = ImageEditorMode.PictureEdit, DetailViewImageEditorFixedWidth = 200, DetailViewImageEditorFixedHeight = 200, ListViewImageEditorMode = ImageEditorMode.PictureEdit, ListViewImageEditorCustomHeight = 40)]
        [Index(10)]
        public byte[] ImagePreview => (File != null && IsImage) ? File.Content : null;
    }

}
