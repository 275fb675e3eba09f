/*
 * Procurement categories without display-name attributes. Other is set at 99, apart from the
 * sequential values 0 to 2.
 */
namespace cydevex.Module.Code.Purchasing;

public enum ProcurementCategory
{
    Material = 0,

    Equipment = 1,

    Subcontractors = 2,

    Other = 99
}
