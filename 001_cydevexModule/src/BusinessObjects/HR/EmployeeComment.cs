/*
 * Holds a free-text note about an employee, with an optional attached file, as a persisted XPO
 * record linked to Employee through a named association.
 */
using cydevex.Module.Code.Common;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Xpo;

namespace cydevex.Module.BusinessObjects.HR
{
    [Persistent("HR_EmployeeComment")]
    public class EmployeeComment : cydevexBaseObject
    {
        private Employee _Employee;
        private string _Comment;
        private FileData _File;

        public EmployeeComment(Session session) : base(session) { }
        public override void AfterConstruction()
        {
            base.AfterConstruction();
        }

        /// <summary>
        /// Must share its association name with the matching collection on Employee. It is hidden
        /// from editors.
        /// </summary>
        [Association("Employee-CommentEmployee")]
        [global::System.ComponentModel.Browsable(false)]
        public Employee Employee
        {
            get => _Employee;
            set => SetPropertyValue(nameof(Employee), ref _Employee, value);
        }

        /// <summary>
        /// Size(2000) widens the column beyond the XPO default string length, so notes of up to
        /// 2000 characters persist.
        /// </summary>
        [XafDisplayName("Napomena")]
        [Size(2000)]
        public string Comment
        {
            get => _Comment;
            set => SetPropertyValue(nameof(Comment), ref _Comment, value);
        }

        [XafDisplayName("Datoteka")]
        public FileData File
        {
            get => _File;
            set => SetPropertyValue(nameof(File), ref _File, value);
        }
    }
}
