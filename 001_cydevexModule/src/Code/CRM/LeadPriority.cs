/*
 * Lead priority levels, declared from lowest to highest.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CRM;

public enum LeadPriority
{
    /// <summary>
    /// Numeric values run 0 to 3, one below the star count in each caption.
    /// </summary>
    [XafDisplayName("Nisko (*)")]
    Low, // 1 Star

    [XafDisplayName("Normalno (**)")]
    Normal, // 2 Stars

    [XafDisplayName("Visoko (***)")]
    High, // 3 Stars

    [XafDisplayName("Vrsta hitno (****)")]
    VeryHigh // 4 Stars
}
