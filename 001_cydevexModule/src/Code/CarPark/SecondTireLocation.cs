/*
 * Where a vehicle's second tyre set is kept: in the vehicle, a company depot or a tyre hotel.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum SecondTireLocation
{
    [XafDisplayName("U prtljažniku / vozilu")]
    InVehicle,

    [XafDisplayName("Skladište tvrtke")]
    CompanyDepot,

    [XafDisplayName("Vulkanizerski hotel / Čuvanje")]
    TireHotel
}
