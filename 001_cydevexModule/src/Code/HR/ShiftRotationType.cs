/*
 * How shifts rotate: weekly, or by a day-based pattern as the caption's examples show.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.HR;

public enum ShiftRotationType
{
    [XafDisplayName("Tjedna rotacija (Smjena se mijenja svakih 7 dana)")]
    Weekly,

    [XafDisplayName("Dnevna rotacija / Turnus (Npr. 2-2-2-2, 12h-24h-12h-48h)")]
    DailyPattern
}
