/*
 * Whether a collective leave applies to all employees or to one department.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.HR;

public enum CollectiveLeaveScope
{
    [XafDisplayName("Svi zaposlenici")]
    All,

    [XafDisplayName("Određeni odjel")]
    Department
}
