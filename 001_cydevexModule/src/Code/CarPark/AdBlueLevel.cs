/*
 * AdBlue state recorded for a vehicle; NotApplicable comes first, so value 0 covers vehicles
 * without the system.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum AdBlueLevel
{
    [XafDisplayName("Nema AdBlue sustav")]
    NotApplicable,

    [XafDisplayName("Uredno (Točeno na crpki)")]
    TapOk,

    [XafDisplayName("Dopunjeno (Kanistar u vozilu)")]
    CanisterInVehicle,

    [XafDisplayName("Potrebno dopuniti (Niska razina)")]
    RefillRequired
}
