/*
 * Stores one child of an employee as a persisted XPO record: a name, an optional birth date and a
 * gender, tied to the parent Employee through a named association. Every setter goes through
 * SetPropertyValue, so XPO tracks the change for saving.
 */
using cydevex.Module.Code.Common;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.Xpo;
using System;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.HR
{
    [XafDisplayName("Dijete zaposlenika")]
    [DefaultProperty(nameof(FullName))]
    [Persistent("HR_EmployeeChild")]
    public class EmployeeChild : cydevexBaseObject
    {
        private Employee _Employee;
        private string _FullName;
        private DateTime? _DOB;
        private Gender _Gender;

        public EmployeeChild(Session session) : base(session) { }
        public override void AfterConstruction()
        {
            base.AfterConstruction();
        }

        /// <summary>
        /// The association name must match the collection end on Employee. Browsable(false) keeps
        /// it out of editors, and adding a child to the Employee's associated collection fills this
        /// reference.
        /// </summary>
        [XafDisplayName("Zaposlenik")]
        [Association("Employee-EmployeeChildren")]
        [global::System.ComponentModel.Browsable(false)]
        public Employee Employee
        {
            get => _Employee;
            set => SetPropertyValue(nameof(Employee), ref _Employee, value);
        }

        [XafDisplayName("Ime i prezime")]
        public string FullName
        {
            get => _FullName;
            set => SetPropertyValue(nameof(FullName), ref _FullName, value);
        }

        /// <summary>
        /// Nullable, so a child can be saved without a known birth date.
        /// </summary>
        [XafDisplayName("Datum rođenja")]
        public DateTime? DOB
        {
            get => _DOB;
            set => SetPropertyValue(nameof(DOB), ref _DOB, value);
        }

        [XafDisplayName("Spol")]
        public Gender Gender
        {
            get => _Gender;
            set => SetPropertyValue(nameof(Gender), ref _Gender, value);
        }
    }
}
