/*
 * Project lifecycle states with Croatian captions. The values are implicit from 0, so Waiting is
 * the default.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.PM
{
    public enum ProjectStatus
    {
        [XafDisplayName("Na čekanju")]
        Waiting,

        [XafDisplayName("Aktivan")]
        Active,

        [XafDisplayName("Završen")]
        Completed,

        [XafDisplayName("Obustavljen")]
        OnHold,
    }
}
