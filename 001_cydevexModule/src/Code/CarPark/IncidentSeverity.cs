/*
 * Damage severity from minor to total loss, numbered 0 to 3, so a higher value means heavier
 * damage.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum IncidentSeverity
{
    [XafDisplayName("Manja šteta (Estetski / Vozno)")]
    Minor,

    [XafDisplayName("Srednja šteta (Potreban servis / Vozno)")]
    Moderate,

    [XafDisplayName("Teška šteta (Nenavodno / Šlepanje)")]
    Severe,

    [XafDisplayName("Totalna šteta (Otpis)")]
    TotalLoss
}
