/*
 * Task states with Croatian captions. Only the two closing states, Completed and Cancelled, carry
 * ImageName attributes, and these point to XAF's valid and invalid validation images.
 */
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;

namespace cydevex.Module.Code.Tasks;

public enum AppTaskStatus
{
    [XafDisplayName("Novo")]
    New = 0,

    [XafDisplayName("U tijeku")]
    InProgress = 1,

    [XafDisplayName("Na čekanju")]
    OnHold = 2,

    [ImageName("State_Validation_Valid")]
    [XafDisplayName("Završeno")]
    Completed = 3,

    [ImageName("State_Validation_Invalid")]
    [XafDisplayName("Otkazano")]
    Cancelled = 4
}
