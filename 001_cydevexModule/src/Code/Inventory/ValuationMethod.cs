/*
 * How an item's stock value is costed: weighted average, per serial number, from its bill of
 * materials, or as service work.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Inventory;

public enum ValuationMethod
{
    [XafDisplayName("Ponderirana prosječna cijena")]
    WeightedAverage,

    [XafDisplayName("Specifična identifikacija (Serijski brojevi)")]
    SpecificIdentification,

    [XafDisplayName("Trošak sastavnice (BOM Cost)")]
    BOMCost,

    [XafDisplayName("Usluga / Rad (Projektiranje, kopanje kanala)")]
    Service
}
