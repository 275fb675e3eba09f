/*
 * Records damage incidents for fleet vehicles and the files that document them, as two XPO
 * persistent classes with their own tables. A VehicleIncident belongs to one Vehicle. It names the
 * driver, carries police and insurance references and four cost figures, and owns its
 * VehicleIncidentAttachment rows through the aggregated "Incident-Attachments" association. Each
 * attachment holds one FileData. FileName, IsImage and ImagePreview are computed from that file on
 * every read, so a preview is produced only for files whose extension marks them as images.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.CarPark;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.CarPark
{
    [DefaultClassOptions]
    [NavigationItem("Vozni park")]
    [XafDisplayName("Šteta / Incident")]
    [ImageName("Security_Warning")]
    [DefaultProperty("IncidentNumber")]
    [Persistent("CarPark_VehicleIncident")]
    public class VehicleIncident : cydevexBaseObject
    {
        public VehicleIncident(Session session) : base(session) { }

        /// <summary>
        /// AfterConstruction runs only for newly created objects, not when stored rows are loaded,
        /// so these defaults never overwrite saved values. A new incident starts as a drivable
        /// minor collision, stamped with the current date and time and in Reported claim status.
        /// </summary>
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            IncidentDate = DateTime.Now;
            IncidentType = IncidentType.Collision;
            Severity = IncidentSeverity.Minor;
            ClaimStatus = ClaimStatus.Reported;
            IsDrivable = true;
        }

        private string _incidentNumber;
        /// <summary>
        /// Nothing here generates this number: AfterConstruction leaves it null and no rule
        /// requires it or makes it unique, so it stays empty until someone types it.
        /// </summary>
        [XafDisplayName("Broj incidenta / Štete"), Size(50), Index(0)]
        public string IncidentNumber
        {
            get { return _incidentNumber; }
            set { SetPropertyValue(nameof(IncidentNumber), ref _incidentNumber, value); }
        }

        private Vehicle _vehicle;
        /// <summary>
        /// Required on save. The association name must match the one on the Vehicle side for XPO to
        /// link both ends. The Index values throughout set the order of the editors in generated
        /// views.
        /// </summary>
        [XafDisplayName("Vozilo"), Association("Vehicle-Incidents"), RuleRequiredField, Index(1)]
        public Vehicle Vehicle
        {
            get { return _vehicle; }
            set { SetPropertyValue(nameof(Vehicle), ref _vehicle, value); }
        }

        private Employee _driver;
        [XafDisplayName("Vozač u trenutku štete"), Index(2)]
        public Employee Driver
        {
            get { return _driver; }
            set { SetPropertyValue(nameof(Driver), ref _driver, value); }
        }

        private DateTime _incidentDate;
        /// <summary>
        /// Unlike the date-only fields elsewhere, this keeps the time of day, and the format shows
        /// it to the minute.
        /// </summary>
        [XafDisplayName("Datum i vrijeme nastanka"), ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}"), RuleRequiredField, Index(3)]
        public DateTime IncidentDate
        {
            get { return _incidentDate; }
            set { SetPropertyValue(nameof(IncidentDate), ref _incidentDate, value); }
        }

        private IncidentType _incidentType;
        [XafDisplayName("Vrsta štete"), Index(4)]
        public IncidentType IncidentType
        {
            get { return _incidentType; }
            set { SetPropertyValue(nameof(IncidentType), ref _incidentType, value); }
        }

        private IncidentSeverity _severity;
        [XafDisplayName("Ozbiljnost oštećenja"), Index(5)]
        public IncidentSeverity Severity
        {
            get { return _severity; }
            set { SetPropertyValue(nameof(Severity), ref _severity, value); }
        }

        private bool _isDrivable;
        [XafDisplayName("Vozilo u voznom stanju"), Index(6)]
        public bool IsDrivable
        {
            get { return _isDrivable; }
            set { SetPropertyValue(nameof(IsDrivable), ref _isDrivable, value); }
        }

        private string _location;
        [XafDisplayName("Lokacija / Grad"), Size(200), Index(7)]
        public string Location
        {
            get { return _location; }
            set { SetPropertyValue(nameof(Location), ref _location, value); }
        }

        // --- Insurance & Police Report ---
        private string _policeReportNumber;
        [XafDisplayName("Broj policijskog zapisnika"), Size(100), Index(8)]
        public string PoliceReportNumber
        {
            get { return _policeReportNumber; }
            set { SetPropertyValue(nameof(PoliceReportNumber), ref _policeReportNumber, value); }
        }

        private string _insuranceCompany;
        [XafDisplayName("Osiguravajuća kuća"), Size(150), Index(9)]
        public string InsuranceCompany
        {
            get { return _insuranceCompany; }
            set { SetPropertyValue(nameof(InsuranceCompany), ref _insuranceCompany, value); }
        }

        private string _claimNumber;
        [XafDisplayName("Broj odštetnog zahtjeva / Štete"), Size(100), Index(10)]
        public string ClaimNumber
        {
            get { return _claimNumber; }
            set { SetPropertyValue(nameof(ClaimNumber), ref _claimNumber, value); }
        }

        private ClaimStatus _claimStatus;
        [XafDisplayName("Status obrade štete"), Index(11)]
        public ClaimStatus ClaimStatus
        {
            get { return _claimStatus; }
            set { SetPropertyValue(nameof(ClaimStatus), ref _claimStatus, value); }
        }

        // --- Financial Accounting Tracking ---
        private decimal _estimatedCost;
        /// <summary>
        /// The four cost fields are stored independently, and nothing in this class derives one
        /// from another. For example, ActualCost minus InsurancePaidAmount is never compared with
        /// CompanyDeductible. The format only appends EUR as text; the values themselves carry no
        /// currency.
        /// </summary>
        [XafDisplayName("Procijenjeni trošak popravka"), ModelDefault("DisplayFormat", "{0:N2} EUR"), Index(12)]
        public decimal EstimatedCost
        {
            get { return _estimatedCost; }
            set { SetPropertyValue(nameof(EstimatedCost), ref _estimatedCost, value); }
        }

        private decimal _actualCost;
        [XafDisplayName("Stvarni trošak popravka"), ModelDefault("DisplayFormat", "{0:N2} EUR"), Index(13)]
        public decimal ActualCost
        {
            get { return _actualCost; }
            set { SetPropertyValue(nameof(ActualCost), ref _actualCost, value); }
        }

        private decimal _insurancePaidAmount;
        [XafDisplayName("Isplaćeno od osiguranja"), ModelDefault("DisplayFormat", "{0:N2} EUR"), Index(14)]
        public decimal InsurancePaidAmount
        {
            get { return _insurancePaidAmount; }
            set { SetPropertyValue(nameof(InsurancePaidAmount), ref _insurancePaidAmount, value); }
        }

        private decimal _companyDeductible;
        [XafDisplayName("Učešće tvrtke (Franšiza)"), ModelDefault("DisplayFormat", "{0:N2} EUR"), Index(15)]
        public decimal CompanyDeductible
        {
            get { return _companyDeductible; }
            set { SetPropertyValue(nameof(CompanyDeductible), ref _companyDeductible, value); }
        }

        private string _description;
        [XafDisplayName("Opis događaja i okolnosti"), Size(4000), Index(16)]
        public string Description
        {
            get { return _description; }
            set { SetPropertyValue(nameof(Description), ref _description, value); }
        }

        /// <summary>
        /// Aggregated makes each attachment part of the incident: attachments are edited inside the
        /// incident's view and deleted along with it. GetCollection returns XPO's collection for
        /// this association.
        /// </summary>
        [XafDisplayName("Dokumentacija i fotografije"), Association("Incident-Attachments"), Aggregated]
        public XPCollection<VehicleIncidentAttachment> Attachments => GetCollection<VehicleIncidentAttachment>(nameof(Attachments));
    }

    [DefaultClassOptions]
    [ImageName("BO_FileAttachment")]
    [DefaultProperty("FileName")]
    [Persistent("CarPark_VehicleIncidentAttachment")]
    [Appearance("HideImagePreviewForNonImages", TargetItems = "ImagePreview",
        Criteria = "IsImage = False Or File Is Null", Visibility = ViewItemVisibility.Show,
        Context = "DetailView")]
    public class VehicleIncidentAttachment : cydevexBaseObject
    {
        public VehicleIncidentAttachment(Session session) : base(session) { }

        /// <summary>
        /// Stamped once at creation; later edits leave UploadDate as it was.
        /// </summary>
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            UploadDate = DateTime.Now;
        }

        private VehicleIncident _incident;
        /// <summary>
        /// Required, so no attachment is saved without its incident. This is the other end of
        /// VehicleIncident.Attachments.
        /// </summary>
        [XafDisplayName("Šteta / Incident"), Association("Incident-Attachments"), RuleRequiredField, Index(0)]
        public VehicleIncident Incident
        {
            get { return _incident; }
            set { SetPropertyValue(nameof(Incident), ref _incident, value); }
        }

        private DevExpress.Persistent.BaseImpl.FileData _file;
        /// <summary>
        /// The FileData is aggregated, so it lives and is deleted with the attachment.
        /// ExpandObjectMembers.Never keeps its inner fields out of views. ImmediatePostData posts a
        /// new upload at once, so the computed FileName, IsImage and ImagePreview refresh before
        /// saving.
        /// </summary>
        [XafDisplayName("Datoteka"), Aggregated, ExpandObjectMembers(ExpandObjectMembers.Never)]
        [RuleRequiredField, ImmediatePostData, Index(1)]
        public DevExpress.Persistent.BaseImpl.FileData File
        {
            get { return _file; }
            set { SetPropertyValue(nameof(File), ref _file, value); }
        }

        private string _description;
        [XafDisplayName("Opis privitka"), Size(250), Index(2)]
        public string Description
        {
            get { return _description; }
            set { SetPropertyValue(nameof(Description), ref _description, value); }
        }

        private DateTime _uploadDate;
        [XafDisplayName("Datum prijenosa"), ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}"), Index(3)]
        public DateTime UploadDate
        {
            get { return _uploadDate; }
            set { SetPropertyValue(nameof(UploadDate), ref _uploadDate, value); }
        }

        /// <summary>
        /// Null when no file is attached. It is hidden in both views but serves as the default
        /// display text.
        /// </summary>
        [VisibleInListView(false), VisibleInDetailView(false)]
        public string FileName => File?.FileName;

        [Browsable(false)]
        public bool IsImage
        {
            get
            {
                // Decides by extension alone, lowercased, so PHOTO.JPG gives .jpg and counts.
                // Content is never inspected. A name without an extension yields an empty string,
                // which matches none of the six image extensions, so it returns false.
                if (String.IsNullOrEmpty(FileName)) return false;
                var ext = global::System.IO.Path.GetExtension(FileName).ToLowerInvariant();
                return ext == ".jpg" || ext == ".jpeg" || ext == ".png" || ext == ".bmp" || ext == ".gif" || ext == ".webp";
            }
        }

        [XafDisplayName("Pretpregled slike"), ImageEditor(DetailViewImageEditorMode = ImageEditorMode.PictureEdit, DetailViewImageEditorFixedWidth = 200, DetailViewImageEditorFixedHeight = 200, ListViewImageEditorMode = ImageEditorMode.PictureEdit, ListViewImageEditorCustomHeight = 40), Index(10)]
        public byte[] ImagePreview
        {
            // With no file the first test short-circuits before IsImage is read. Otherwise
            // photo.png yields File.Content, while scan.pdf yields null and no picture. Having
            // only a getter makes the field read-only in views.
            get { return File != null && IsImage ? File.Content : null; }
        }
    }
}
