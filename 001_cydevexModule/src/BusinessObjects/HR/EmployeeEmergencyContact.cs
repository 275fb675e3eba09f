/*
 * Stores an emergency contact for an employee: name, relationship, phone numbers and email, linked
 * to Employee through a named association. Validation rules require the name, relationship and
 * phone number before the record can be saved. Mobile number and email may stay empty. FullName is
 * the default property shown for the contact.
 */
using cydevex.Module.Code.Common;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;

namespace cydevex.Module.BusinessObjects.HR
{
    [XafDisplayName("Hitni kontakt zaposlenika")]
    [Persistent("HR_EmployeeEmergencyContact")]
    [XafDefaultProperty(nameof(FullName))]
    public class EmployeeEmergencyContact : cydevexBaseObject
    {
        private Employee _Employee;
        private string _FullName;
        private EmployeeEmergencyContactRelationship _Relationship;
        private string _PhoneNumber;
        private string _MobileNumber;
        private string _Email;

        public EmployeeEmergencyContact(Session session) : base(session) { }
        public override void AfterConstruction()
        {
            base.AfterConstruction();
        }

        /// <summary>
        /// The association name must match the collection end on Employee. The property is hidden
        /// from editors.
        /// </summary>
        [XafDisplayName("Zaposlenik")]
        [Association("Employee-EmergencyContacts")]
        [global::System.ComponentModel.Browsable(false)]
        public Employee Employee
        {
            get => _Employee;
            set => SetPropertyValue(nameof(Employee), ref _Employee, value);
        }

        [XafDisplayName("Puno ime")]
        [ToolTip("Unesite puno ime hitnog kontakta.")]
        [RuleRequiredField]
        public string FullName
        {
            get => _FullName;
            set => SetPropertyValue(nameof(FullName), ref _FullName, value);
        }

        /// <summary>
        /// References a separate lookup record, so the choices come from
        /// EmployeeEmergencyContactRelationship rows and not from free text.
        /// </summary>
        [XafDisplayName("Odnos")]
        [ToolTip("Unesite odnos hitnog kontakta prema zaposleniku.")]
        [RuleRequiredField]
        public EmployeeEmergencyContactRelationship Relationship
        {
            get => _Relationship;
            set => SetPropertyValue(nameof(Relationship), ref _Relationship, value);
        }

        /// <summary>
        /// Required even when a mobile number is given, because the two numbers are independent
        /// fields.
        /// </summary>
        [XafDisplayName("Broj telefona")]
        [ToolTip("Unesite broj telefona hitnog kontakta.")]
        [RuleRequiredField]
        public string PhoneNumber
        {
            get => _PhoneNumber;
            set => SetPropertyValue(nameof(PhoneNumber), ref _PhoneNumber, value);
        }

        /// <summary>
        /// Optional. No format checks are applied to this field or to Email.
        /// </summary>
        [XafDisplayName("Broj mobitela")]
        [ToolTip("Unesite broj mobitela hitnog kontakta.")]
        public string MobileNumber
        {
            get => _MobileNumber;
            set => SetPropertyValue(nameof(MobileNumber), ref _MobileNumber, value);
        }

        [XafDisplayName("Email")]
        [ToolTip("Unesite email adresu hitnog kontakta.")]
        public string Email
        {
            get => _Email;
            set => SetPropertyValue(nameof(Email), ref _Email, value);
        }
    }
}
