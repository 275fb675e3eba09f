/*
 * Period length for a contract: daily, weekly or monthly, valued 0 to 2.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.HR;

public enum ContractPeriod
{
    [XafDisplayName("Dnevno")]
    Daily,

    [XafDisplayName("Tjedno")]
    Weekly,

    [XafDisplayName("Mjesečno")]
    Monthly
}
