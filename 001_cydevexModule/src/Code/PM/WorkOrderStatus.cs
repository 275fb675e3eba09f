/*
 * Work order states with Croatian captions. The values are implicit from 0, so Draft is the
 * default, and moving a member changes the numbers of the members after it.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.PM
{
    public enum WorkOrderStatus
    {
        [XafDisplayName("Nacrt")]
        Draft,

        [XafDisplayName("Dodijeljeno")]
        Assigned,

        [XafDisplayName("Preuzeto")]
        Accepted,

        [XafDisplayName("U tijeku")]
        InProgress,

        [XafDisplayName("Završeno")]
        Completed,

        [XafDisplayName("Otkazano")]
        Canceled
    }
}
