/*
 * Declares an internal class with no state and only an empty constructor.
 */
namespace cydevex.Module.Services.CompanyLookup;

internal class ViesCompanyLookupService
{
    public ViesCompanyLookupService()
    {
    }
}
