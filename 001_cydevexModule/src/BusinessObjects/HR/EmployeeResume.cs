/*
 * Persists a resume as one attached file plus a collection of portfolio files. Both are
 * aggregated, so they are edited, saved and deleted together with the resume.
 */
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Xpo;
using cydevex.Module.Code;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.HR {
    [DevExpress.Xpo.Persistent("HR_EmployeeResume")] 
    public class EmployeeResume : cydevexBaseObject {


        public EmployeeResume(Session session) : base(session) { }
        FileData file;
        [ExpandObjectMembers(ExpandObjectMembers.Never)]
        [Aggregated]
        public FileData File {
            get { return file; }
            set { SetPropertyValue<FileData>("File", ref file, value); }
        }
        /// <summary>
        /// The collection is filled from PortfolioFileData rows whose Resume points here, and
        /// adding an item sets that back-reference.
        /// </summary>
        [Aggregated]
        [Association("Resume-PortfolioFileData")]
        public XPCollection<PortfolioFileData> Portfolio {
            get { return GetCollection<PortfolioFileData>(nameof(Portfolio)); }
        }
    }
}
