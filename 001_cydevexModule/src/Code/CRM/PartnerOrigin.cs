/*
 * Domestic or foreign partner; numbering starts at 1, so 0 matches no member.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CRM
{
    public enum PartnerOrigin
    {
        [XafDisplayName("Tuzemni")]
        Domestic = 1,

        [XafDisplayName("Inozemni")]
        Foreign = 2
    }
}
