/*
 * Lists health-check states in steps of ten, from NotScheduled at 0 to Ok at 50, with NotOk apart
 * at 99. NotScheduled, being zero, is what an unset field holds.
 */
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;

namespace cydevex.Module.BusinessObjects.HR {
    public enum HealthCheckStatus {
        [XafDisplayName("Nije zakazano")]
        NotScheduled = 0,

        [XafDisplayName("Zakazano")]
        Scheduled = 10,

        [XafDisplayName("Izvršeno")]
        Completed = 20,

        [XafDisplayName("Zakašnjelo")]
        Overdue = 30,

        [XafDisplayName("Ponoviti")]
        Repeat = 40,

        [XafDisplayName("U redu")]
        Ok = 50,

        [XafDisplayName("Nije u redu")]
        NotOk = 99,
    }
}
