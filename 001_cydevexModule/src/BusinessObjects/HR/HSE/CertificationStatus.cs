/*
 * Lists certification states with gapped values 0, 10, 20 and 99, which leave room to add states
 * between them without renumbering stored data. Active is the zero default.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;

namespace cydevex.Module.BusinessObjects.HR.HSE {

    public enum CertificationStatus {
        [XafDisplayName("Aktivno")]
        Active = 0,

        [XafDisplayName("Ističe uskoro")]
        ExpiringSoon = 10,

        [XafDisplayName("Isteklo")]
        Expired = 20,

        [XafDisplayName("Oduzeto / Poništeno")]
        Revoked = 99,
    }
}
