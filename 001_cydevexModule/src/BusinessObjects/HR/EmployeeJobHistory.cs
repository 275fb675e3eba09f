/*
 * Records one change in an employee's job as a row in HR_EmployeeJobHistory: the employee, when it
 * happened, what kind of change it was, the position before and after, a reason and an attached
 * document. Every setter goes through SetPropertyValue, so XPO tracks each assignment as a pending
 * change for the owning session to save.
 */
using System;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Xpo;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.HR {
    [DevExpress.Xpo.Persistent("HR_EmployeeJobHistory")]
    [XafDisplayName("Povijest zaposlenika")]
    public class EmployeeJobHistory : cydevexBaseObject {
        #region CONSTRUCTORS
        /// <summary>
        /// The session passed in owns the object, and the object is loaded, tracked and committed
        /// through it.
        /// </summary>
        public EmployeeJobHistory(Session session) : base(session) { }
        public override void AfterConstruction() {
            base.AfterConstruction();
        }
        #endregion
        #region PROPERTIES
        string _Name;
        [XafDisplayName("Naziv promjene")]
        public string Name { get { return _Name; } set { SetPropertyValue(nameof(Name), ref _Name, value); } }
        Employee _Employee;
        /// <summary>
        /// XPO pairs this reference with the collection end that uses the same association name.
        /// Assigning an employee places this record in that employee's history.
        /// </summary>
        [Association("Employee-EmployeeJobHistories")]
        [XafDisplayName("Zaposlenik")]
        public Employee Employee { get { return _Employee; } set { SetPropertyValue(nameof(Employee), ref _Employee, value); } }
        JobHistoryType _Type;
        [XafDisplayName("Vrsta promjene")]
        public JobHistoryType Type { get { return _Type; } set { SetPropertyValue(nameof(Type), ref _Type, value); } }
        /// <summary>
        /// The date is nullable, so a record can be stored before a change date is known.
        /// </summary>
        DateTime? _ChangeDate;
        [XafDisplayName("Datum promjene")]
        public DateTime? ChangeDate { get { return _ChangeDate; } set { SetPropertyValue(nameof(ChangeDate), ref _ChangeDate, value); } }
        /// <summary>
        /// The old and new positions are independent references. Nothing here requires them to be
        /// set or to differ.
        /// </summary>
        JobTitle _OldJobTitle;
        [XafDisplayName("Stara pozicija")]
        public JobTitle OldJobTitle { get { return _OldJobTitle; } set { SetPropertyValue(nameof(OldJobTitle), ref _OldJobTitle, value); } }
        JobTitle _NewJobTitle;
        [XafDisplayName("Nova pozicija")]
        public JobTitle NewJobTitle { get { return _NewJobTitle; } set { SetPropertyValue(nameof(NewJobTitle), ref _NewJobTitle, value); } }
        string _Reason;
        [XafDisplayName("Razlog promjene")]
        public string Reason { get { return _Reason; } set { SetPropertyValue(nameof(Reason), ref _Reason, value); } }
        /// <summary>
        /// The document is referenced, not aggregated, and is shown as one editor instead of having
        /// its inner members expanded into the view.
        /// </summary>
        FileData _File;
        [XafDisplayName("Dokument")]
        [ExpandObjectMembers(ExpandObjectMembers.Never)]
        public FileData File { get { return _File; } set { SetPropertyValue(nameof(File), ref _File, value); } }
        #endregion
    }
}
