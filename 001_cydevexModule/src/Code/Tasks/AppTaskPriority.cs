/*
 * Task priorities with values rising from Low (0) to Urgent (3), so comparing the numbers follows
 * urgency.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Tasks;

public enum AppTaskPriority
{
    [XafDisplayName("Nizak")]
    Low = 0,

    [XafDisplayName("Normalan")]
    Normal = 1,

    [XafDisplayName("Visok")]
    High = 2,

    [XafDisplayName("Hitan")]
    Urgent = 3
}
