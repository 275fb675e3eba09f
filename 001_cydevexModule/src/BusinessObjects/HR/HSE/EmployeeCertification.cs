/*
 * An XPO persistent class stored in table HR_EmployeeCertification. Its only field is the owning
 * Employee, and a change to it goes through SetPropertyValue so XPO tracks it.
 */
using cydevex.Module.Code.Common;
using DevExpress.ExpressApp.DC;
using DevExpress.Xpo;

namespace cydevex.Module.BusinessObjects.HR.HSE {

    /// <summary>
    /// A certification held by an employee, aggregated into Employee.EmployeeCertifications.
    /// </summary>
    [XafDisplayName("Certifikat zaposlenika")]
    [Persistent("HR_EmployeeCertification")]
    public class EmployeeCertification : cydevexBaseObject {
        public EmployeeCertification(Session session) : base(session) { }

        private Employee _employee;
        /// <summary>
        /// XPO pairs this end with the collection end by the shared association name.
        /// </summary>
        [Association("Employee-EmployeeCertifications")]
        public Employee Employee {
            get => _employee;
            set => SetPropertyValue(nameof(Employee), ref _employee, value);
        }
    }
}
