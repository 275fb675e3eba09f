/*
 * Tyre season fitted to a vehicle; None, at 0, covers the undefined case for unset fields.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum TireType
{
    [XafDisplayName("Nije definirano")]
    None,

    [XafDisplayName("Ljetne gume")]
    Summer,

    [XafDisplayName("Zimske gume")]
    Winter,

    [XafDisplayName("Cjelogodišnje (All-Season)")]
    AllYear
}
