/*
 * Where a serialised unit stands: in stock, installed or sold, under RMA, or scrapped.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Inventory;

public enum SerialNumberStatus
{
    [XafDisplayName("Na skladištu")]
    InStock,

    [XafDisplayName("Ugrađeno / Prodano")]
    Installed,

    [XafDisplayName("Na reklamaciji (RMA)")]
    InRMA,

    [XafDisplayName("Otpisano")]
    Scrapped
}
