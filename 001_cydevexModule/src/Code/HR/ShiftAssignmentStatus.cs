/*
 * Outcome of an assigned shift, each with a caption and an XAF validation-state icon.
 */
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;

namespace cydevex.Module.Code.HR;

public enum ShiftAssignmentStatus
{
    [XafDisplayName("Planirano")]
    [ImageName("State_Validation_Pending")]
    Planned,

    [XafDisplayName("Odrađeno")]
    [ImageName("State_Validation_Valid")]
    Completed,

    [XafDisplayName("Otkazano")]
    [ImageName("State_Validation_Invalid")]
    Cancelled,

    [XafDisplayName("Nije došao (Bolovanje/Odsustvo)")]
    [ImageName("State_Validation_Skipped")]
    Absent
}
