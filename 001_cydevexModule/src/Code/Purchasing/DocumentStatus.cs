/*
 * Two document states with explicit values. Draft is 0 and therefore the default.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Purchasing;

public enum DocumentStatus
{
    [XafDisplayName("U pripremi (Nacrt)")]
    Draft = 0,

    [XafDisplayName("Zaključeno / Proknjiženo")]
    Posted = 1
}
