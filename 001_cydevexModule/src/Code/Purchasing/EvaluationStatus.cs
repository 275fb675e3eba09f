/*
 * Supplier evaluation approval states, numbered in approval order up to Approved (3). Rejected
 * comes last at 4 rather than between them.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Purchasing;

public enum EvaluationStatus
{
    [XafDisplayName("Nacrt")]
    Draft = 0,

    [XafDisplayName("Predano na odobrenje")]
    Submitted = 1,

    [XafDisplayName("Odobrio specijalist")]
    SpecialistApproved = 2,

    [XafDisplayName("Odobreno (Konačno)")]
    Approved = 3,

    [XafDisplayName("Odbijeno")]
    Rejected = 4
}
