/*
 * A separate enum with the same name as the PM one, without Assigned and Accepted, so Completed is
 * 2 here but 4 there.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Production;

public enum WorkOrderStatus
{
    [XafDisplayName("U pripremi")]
    Draft,

    [XafDisplayName("U izradi")]
    InProgress,

    [XafDisplayName("Završeno")]
    Completed,

    [XafDisplayName("Otkazano")]
    Canceled
}
