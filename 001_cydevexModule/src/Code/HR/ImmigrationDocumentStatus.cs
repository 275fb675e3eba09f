/*
 * State of an immigration document; values step by 10, leaving gaps for new states, with Cancelled
 * at 99.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.HR;

public enum ImmigrationDocumentStatus
{
    [XafDisplayName("Aktivan")]
    Active = 0,

    [XafDisplayName("Istekao")]
    Expired = 10,

    [XafDisplayName("Zamijenjen")]
    Replaced = 20,

    [XafDisplayName("Otkazan")]
    Cancelled = 99
}
