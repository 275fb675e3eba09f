/*
 * Reminder offsets whose numeric value is the lead time in minutes, matching the captions. For
 * example, OneHour is 60, OneDay is 1440 (24 × 60), TwoDays is 2880, and None is 0.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Tasks;

public enum TaskReminder
{
    [XafDisplayName("Bez podsjetnika")]
    None = 0,

    [XafDisplayName("5 minuta ranije")]
    FiveMinutes = 5,

    [XafDisplayName("15 minuta ranije")]
    FifteenMinutes = 15,

    [XafDisplayName("30 minuta ranije")]
    ThirtyMinutes = 30,

    [XafDisplayName("1 sat ranije")]
    OneHour = 60,

    [XafDisplayName("2 sata ranije")]
    TwoHours = 120,

    [XafDisplayName("1 dan ranije")]
    OneDay = 1440,

    [XafDisplayName("2 dana ranije")]
    TwoDays = 2880
}
