// Class Description: Certifikat tvrtke (ISO, CE, ATEX, ISEAL i sl.) s rokom valjanosti

using System;
using System.ComponentModel;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.CRM;

namespace cydevex.Module.BusinessObjects.CRM {

    /// <summary>
    /// Each certificate belongs to one Company through the aggregated Company-Certificates
    /// association, so it is deleted together with its company.
    /// </summary>
    [XafDisplayName("Certifikat tvrtke")]
    [Persistent("CRM_CompanyCertificate")]
    public class CompanyCertificate : cydevexBaseObject {

        #region Constructors
        public CompanyCertificate(Session session)
            : base(session) {
        }
        #endregion Constructors

        /// <summary>
        /// Nullable and hidden. It is set when the certificate is added to Company.Certificates,
        /// and XPO keeps this reference and that collection in step.
        /// </summary>
        private Company? _Company;
        [Association("Company-Certificates")]
        [Browsable(false)]
        public Company? Company {
            get { return _Company; }
            set {
                SetPropertyValue(nameof(Company), ref _Company, value);
            }
        }

        /// <summary>
        /// The only required text field; the certificate number and issuer are optional.
        /// </summary>
        private string _CertificateName;
        [XafDisplayName("Naziv certifikata")]
        [RuleRequiredField]
        [Size(255)]
        public string CertificateName {
            get { return _CertificateName; }
            set {
                SetPropertyValue(nameof(CertificateName), ref _CertificateName, value);
            }
        }

        private string _CertificateNumber;
        [XafDisplayName("Broj certifikata")]
        [Size(100)]
        public string CertificateNumber {
            get { return _CertificateNumber; }
            set {
                SetPropertyValue(nameof(CertificateNumber), ref _CertificateNumber, value);
            }
        }

        private string _IssuedBy;
        [XafDisplayName("Izdavatelj")]
        [Size(255)]
        public string IssuedBy {
            get { return _IssuedBy; }
            set {
                SetPropertyValue(nameof(IssuedBy), ref _IssuedBy, value);
            }
        }

        /// <summary>
        /// Required on save but declared nullable, so an unsaved record may still hold null, which
        /// IsValid reads as inactive.
        /// </summary>
        private DateTime? _ValidUntil;
        [XafDisplayName("Vrijedi do")]
        [RuleRequiredField]
        public DateTime? ValidUntil {
            get { return _ValidUntil; }
            set {
                SetPropertyValue(nameof(ValidUntil), ref _ValidUntil, value);
            }
        }

        /// <summary>
        /// Has no setter, so it is computed on each read rather than stored.
        /// </summary>
        [XafDisplayName("Aktivno")]
        public bool IsValid {
            get {
                // Compares dates only, so a certificate valid until today counts as active for the
                // whole of today. For example, ValidUntil yesterday at 23:59 gives false, and
                // today at 00:00 gives true.
                if (ValidUntil.HasValue)
                    return ValidUntil.Value.Date >= DateTime.Today;
                return false;
            }
        }
    }
}
