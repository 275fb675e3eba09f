/*
 * Approval states of an absence request, each with a caption and an XAF validation-state icon.
 */
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;

namespace cydevex.Module.Code.HR;

public enum AbsenceStatus
{
    [XafDisplayName("Nacrt")]
    [ImageName("State_Validation_Skipped")]
    Draft,

    [XafDisplayName("Na čekanju")]
    [ImageName("State_Validation_Information")]
    Submitted,

    [XafDisplayName("Odobreno")]
    [ImageName("State_Validation_Valid")]
    Approved,

    [XafDisplayName("Odbijeno")]
    [ImageName("State_Validation_Invalid")]
    Rejected,

    [XafDisplayName("Storno")]
    [ImageName("State_Validation_Pending")]
    Cancelled
}
