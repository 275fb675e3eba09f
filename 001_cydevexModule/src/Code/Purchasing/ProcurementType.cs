using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Purchasing;

/// <summary>
/// Determines whether the procurement is tied to a specific WBS project or handled as general Non-Project sourcing.
/// </summary>
public enum ProcurementType
{
    /// <summary>
    /// No member is 0, so an unset value of this type matches neither project nor non-project
    /// procurement.
    /// </summary>
    [XafDisplayName("Projektna nabava")]
    Project = 1,

    [XafDisplayName("Neprojektna nabava")]
    NonProject = 2
}
