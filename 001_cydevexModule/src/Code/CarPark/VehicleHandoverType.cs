/*
 * Direction of a vehicle handover: taken from the company, returned to it, or passed between
 * drivers.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum VehicleHandoverType
{
    [XafDisplayName("Zaduženje (Preuzimanje od tvrtke)")]
    CheckOut,

    [XafDisplayName("Razduženje (Vraćanje tvrtki / na parking)")]
    CheckIn,

    [XafDisplayName("Prijenos (S vozača na vozača)")]
    DriverTransfer
}
