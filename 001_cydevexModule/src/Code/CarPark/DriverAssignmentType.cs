/*
 * How a driver holds a vehicle: permanently, on temporary loan, or as a shared pool car.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum DriverAssignmentType
{
    [XafDisplayName("Trajno / Službeno zaduženje")]
    Permanent,

    [XafDisplayName("Privremena posudba")]
    TemporaryLoan,

    [XafDisplayName("Bazen vozilo (Pool Car)")]
    PoolCar
}
