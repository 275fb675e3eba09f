/*
 * Lifecycle of a handover record: draft, submitted, then completed; Error sits at 99, apart from
 * the normal sequence.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum HandoverStatus
{
    [XafDisplayName("U izradi (Nacrt)")]
    Draft,

    [XafDisplayName("Zaključano i potpisano (Čeka obradu)")]
    Submitted,

    [XafDisplayName("Obrađeno (PDF generiran i poslan)")]
    Completed,

    [XafDisplayName("Greška u obradi")]
    Error = 99
}
