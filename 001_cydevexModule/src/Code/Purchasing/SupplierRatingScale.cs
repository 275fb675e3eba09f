using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Purchasing;

/// <summary>
/// Rating scale: 4. Excellent, 3. Good, 2. Satisfactory, 1. Unacceptable.
/// </summary>
public enum SupplierRatingScale
{
    /// <summary>
    /// The values equal the score, 1 lowest to 4 highest, as the summary above states.
    /// </summary>
    [XafDisplayName("Nedovoljno)")]
    Unacceptable = 1,

    [XafDisplayName("Zadovoljavajuće")]
    Satisfactory = 2,

    [XafDisplayName("Dobro")]
    Good = 3,

    [XafDisplayName("Izvrsno")]
    Excellent = 4
}
