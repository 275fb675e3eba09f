using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Purchasing;

/// <summary>
/// Type and criterion for the approved suppliers list.
/// </summary>
public enum ApprovedSupplierType
{
    /// <summary>
    /// Numbering starts at 1, so a stored 0 matches no member, while New and None sit apart at 90
    /// and 99.
    /// </summary>
    [XafDisplayName("GPA - Okvirni ugovor")]
    GPA = 1,

    [XafDisplayName("Registrirani dobavljač")]
    Registered,

    [XafDisplayName("Re-evaluacija")]
    ReEvaluation,

    [XafDisplayName("Obustavljeno")]
    Discontinued,

    [XafDisplayName("Novi")]
    New = 90,

    [XafDisplayName("N/A - Nije određeno")]
    None = 99
}
