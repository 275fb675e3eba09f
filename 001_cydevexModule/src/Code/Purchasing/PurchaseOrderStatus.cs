/*
 * Purchase order states numbered explicitly from 0 to 5. They run from Draft through sending,
 * confirmation and partial receipt to Completed, with Canceled last.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Purchasing;

public enum PurchaseOrderStatus
{
    [XafDisplayName("Nacrt")]
    Draft = 0,

    [XafDisplayName("Poslano dobavljaču")]
    Sent = 1,

    [XafDisplayName("Potvrđeno")]
    Confirmed = 2,

    [XafDisplayName("Djelomično isporučeno")]
    PartiallyReceived = 3,

    [XafDisplayName("Zatvoreno / Isporučeno")]
    Completed = 4,

    [XafDisplayName("Otkazano")]
    Canceled = 5
}
