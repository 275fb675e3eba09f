/*
 * Insurance claim stages, declared from internal report through insurer review and approval or
 * rejection to settlement and closure, numbered 0 to 5.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum ClaimStatus
{
    [XafDisplayName("Prijavljeno (Interno)")]
    Reported,

    [XafDisplayName("U obradi kod osiguranja")]
    InReview,

    [XafDisplayName("Odobreno za popravak")]
    Approved,

    [XafDisplayName("Odbijen zahtjev")]
    Rejected,

    [XafDisplayName("Isplaćeno / Sanirano")]
    Settled,

    [XafDisplayName("Zatvoreno")]
    Closed
}
