/*
 * Lists kinds of job history change. With no explicit values, Promotion, Demotion and Transfer
 * take 0, 1 and 2, so their order must stay fixed once values are stored.
 */
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;

using cydevex.Module.BusinessObjects.Org;

namespace cydevex.Module.BusinessObjects.HR {
    public enum JobHistoryType {
        [XafDisplayName("Promocija")]
        Promotion,

        [XafDisplayName("Democija")]
        Demotion,

        [XafDisplayName("Transfer")]
        Transfer,
    }
}
