/*
 * Vehicle fuel or drive types; captions give the local term with the English one in brackets.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum FuelType
{
    [XafDisplayName("Diesel")]
    Diesel,

    [XafDisplayName("Benzin (Petrol)")]
    Petrol,

    [XafDisplayName("Električni (Electric)")]
    Electric,

    [XafDisplayName("Hibrid (Hybrid)")]
    Hybrid
}
