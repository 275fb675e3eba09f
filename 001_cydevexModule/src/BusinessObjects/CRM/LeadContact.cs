/*
 * Holds one contact person attached to a sales lead as a persistent XPO object stored in the
 * CRM_LeadContact table. Each property stores through SetPropertyValue, which raises change
 * notifications so the session tracks edits until the object is saved. The Lead reference is the
 * owning end of the Lead-Contacts association and is hidden from generated views, so contacts are
 * reached through their lead rather than picked on their own.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System;
using System.ComponentModel;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.CRM
{
    [XafDisplayName("Kontakt osoba prodajne prilike")]
    [ImageName("BO_Person")]
    [DefaultProperty("FullName")]
    [Persistent("CRM_LeadContact")]
    public class LeadContact : cydevexBaseObject
    {
        /// <summary>
        /// Backing field for the Lead-Contacts association. XPO pairs it with the Lead-side member
        /// that carries the same association name, so a rename must be made on both ends together.
        /// </summary>
        private Lead _lead;
        private string _fullName;
        private string _roleOrPosition;
        private string _email;
        private string _phoneNumber;
        private string _mobilePhoneNumber;
        private bool _importedFromRegistry;
        private string _note;

        public LeadContact(Session session) : base(session) { }

        [Association("Lead-Contacts"), Browsable(false)]
        public Lead Lead
        {
            get { return _lead; }
            set { SetPropertyValue(nameof(Lead), ref _lead, value); }
        }

        /// <summary>
        /// Save validation rejects a contact without a name. Index values 0 to 3 on this and the
        /// later properties fix their order in generated layouts; the phone fields carry no Index.
        /// </summary>
        [XafDisplayName("Ime i prezime"), RuleRequiredField(DefaultContexts.Save), Size(255), Index(0)]
        public string FullName
        {
            get { return _fullName; }
            set { SetPropertyValue(nameof(FullName), ref _fullName, value); }
        }

        [XafDisplayName("Funkcija / Uloga"), Size(500), Index(1)]
        public string RoleOrPosition
        {
            get { return _roleOrPosition; }
            set { SetPropertyValue(nameof(RoleOrPosition), ref _roleOrPosition, value); }
        }

        [XafDisplayName("E-mail"), Size(255), Index(2)]
        public string Email
        {
            get { return _email; }
            set { SetPropertyValue(nameof(Email), ref _email, value); }
        }

        /// <summary>
        /// With no Size attribute, this column and the mobile number column use the XPO default
        /// string length of 100.
        /// </summary>
        [XafDisplayName("Telefon")]
        public string PhoneNumber
        {
            get { return _phoneNumber; }
            set { SetPropertyValue(nameof(PhoneNumber), ref _phoneNumber, value); }
        }

        [XafDisplayName("Mobilni telefon")]
        public string MobilePhoneNumber
        {
            get { return _mobilePhoneNumber; }
            set { SetPropertyValue(nameof(MobilePhoneNumber), ref _mobilePhoneNumber, value); }
        }

        [XafDisplayName("Importirano iz registra"), Index(3)]
        public bool ImportedFromRegistry
        {
            get { return _importedFromRegistry; }
            set { SetPropertyValue(nameof(ImportedFromRegistry), ref _importedFromRegistry, value); }
        }

        [XafDisplayName("Napomena"), Size(500)]
        public string Note
        {
            get { return _note; }
            set { SetPropertyValue(nameof(Note), ref _note, value); }
        }
    }
}
