/*
 * Classifies documents with explicit numeric values starting at 1, so no member maps to 0, and
 * Unknown sits apart at 99.
 */
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;

namespace cydevex.Module.BusinessObjects.HR {
    public enum DocumentType {
        CV = 1,
        CoverLetter = 2,
        Documentation = 3,
        Diagrams = 4,
        ScreenShots = 5,
        Unknown = 99,
    }
}
