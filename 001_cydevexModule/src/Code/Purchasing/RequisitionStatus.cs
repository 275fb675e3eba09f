/*
 * Purchase requisition states with explicit values from 0 to 4. Completed follows Approved and
 * Rejected, and its caption marks the requisition as ordered.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Purchasing;

public enum RequisitionStatus
{
    [XafDisplayName("Nacrt")]
    Draft = 0,

    [XafDisplayName("Predano na odobrenje")]
    Submitted = 1,

    [XafDisplayName("Odobreno")]
    Approved = 2,

    [XafDisplayName("Odbijeno")]
    Rejected = 3,

    [XafDisplayName("Zatvoreno (Naručeno)")]
    Completed = 4
}
