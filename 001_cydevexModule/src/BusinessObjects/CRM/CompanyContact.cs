// Class Description: Kontakt osoba vezana za tvrtku (dobavljačka evaluacija, komuniciranje)

using System;
using System.ComponentModel;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.CRM {

    /// <summary>
    /// DefaultClassOptions and NavigationItem give contacts their own CRM list in addition to each
    /// company's Contacts collection. DefaultProperty makes lookups and captions show FullName.
    /// </summary>
    [DefaultClassOptions]
    [NavigationItem("CRM")]
    [XafDisplayName("Kontakt osoba")]
    [ImageName("BO_Person")]
    [DefaultProperty(nameof(FullName))]
    [Persistent("CRM_CompanyContact")]
    public class CompanyContact : cydevexBaseObject {

        #region Constructors
        public CompanyContact(Session session)
            : base(session) {
        }
        #endregion Constructors

        /// <summary>
        /// Required on save although nullable. The Company-Contacts association is aggregated on
        /// the Company side, so contacts are deleted with their company, and XPO keeps
        /// Company.Contacts in step with this reference.
        /// </summary>
        private Company? _company;
        [XafDisplayName("Partner (Tvrtka / Osoba)")]
        [Association("Company-Contacts")]
        [RuleRequiredField(DefaultContexts.Save)]
        [Index(0)]
        public Company? Company {
            get { return _company; }
            set {
                SetPropertyValue(nameof(Company), ref _company, value);
            }
        }

        /// <summary>
        /// Required on save and used as the object's display text wherever a contact is referenced.
        /// </summary>
        private string _fullName;
        [XafDisplayName("Ime i prezime")]
        [RuleRequiredField(DefaultContexts.Save)]
        [Size(255)]
        [Index(1)]
        public string FullName {
            get { return _fullName; }
            set {
                SetPropertyValue(nameof(FullName), ref _fullName, value);
            }
        }

        /// <summary>
        /// A stored flag only; this class never sets or reads it.
        /// </summary>
        private bool _importedFromRegistry;
        [XafDisplayName("Importirano iz registra")]
        [Index(7)]
        public bool ImportedFromRegistry {
            get { return _importedFromRegistry; }
            set {
                SetPropertyValue(nameof(ImportedFromRegistry), ref _importedFromRegistry, value);
            }
        }

        /// <summary>
        /// Free text rather than a lookup, so values are not checked against any list.
        /// </summary>
        private string _roleOrPosition;
        [XafDisplayName("Funkcija / Uloga")]
        [ToolTip("Npr. Voditelj nabave, Direktor, Supružnik, Nadzorni inženjer...")]
        [Size(500)]
        [Index(2)]
        public string RoleOrPosition {
            get { return _roleOrPosition; }
            set {
                SetPropertyValue(nameof(RoleOrPosition), ref _roleOrPosition, value);
            }
        }

        private string _email;
        [XafDisplayName("E-mail")]
        [Size(255)]
        [Index(3)]
        public string Email {
            get { return _email; }
            set {
                SetPropertyValue(nameof(Email), ref _email, value);
            }
        }

        /// <summary>
        /// No Size attribute, so the column uses XPO's default string length of 100; the same
        /// applies to MobilePhoneNumber.
        /// </summary>
        private string _PhoneNumber;
        [XafDisplayName("Telefon")]
        [ToolTip("Telefon")]
        public string PhoneNumber {
            get { return _PhoneNumber; }
            set {
                SetPropertyValue(nameof(PhoneNumber), ref _PhoneNumber, value);
            }
        }

        private string _MobilePhoneNumber;
        [XafDisplayName("Mobilni telefon")]
        [ToolTip("Mobilni telefon")]
        public string MobilePhoneNumber {
            get { return _MobilePhoneNumber; }
            set {
                SetPropertyValue(nameof(MobilePhoneNumber), ref _MobilePhoneNumber, value);
            }
        }

        /// <summary>
        /// A plain flag: setting it on one contact leaves the company's other contacts unchanged,
        /// so several of them can be marked primary at once.
        /// </summary>
        private bool _isPrimaryContact;
        [XafDisplayName("Primarni kontakt")]
        [Index(5)]
        public bool IsPrimaryContact {
            get { return _isPrimaryContact; }
            set {
                SetPropertyValue(nameof(IsPrimaryContact), ref _isPrimaryContact, value);
            }
        }

        /// <summary>
        /// Limited to 500 characters, half the length allowed for Company.Note.
        /// </summary>
        private string _note;
        [XafDisplayName("Napomena")]
        [Size(500)]
        [Index(6)]
        public string Note {
            get { return _note; }
            set {
                SetPropertyValue(nameof(Note), ref _note, value);
            }
        }
    }
}
