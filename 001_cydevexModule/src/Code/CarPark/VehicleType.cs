/*
 * Vehicle body and machine types for the fleet, covering cars, vans, trucks, trailers,
 * motorcycles, forklifts and heavy machinery.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum VehicleType
{
    [XafDisplayName("Limuzina (Sedan)")]
    Sedan,

    [XafDisplayName("Karavan (Estate/Wagon)")]
    Estate,

    [XafDisplayName("Kompakt (Hatchback)")]
    Hatchback,

    [XafDisplayName("Terenac (SUV)")]
    SUV,

    [XafDisplayName("Kombi / Furgon (Van)")]
    Van,

    [XafDisplayName("Pick-up")]
    Pickup,

    [XafDisplayName("Lako dostavno vozilo (LCV)")]
    LightCommercialVehicle,

    [XafDisplayName("Kamion / Teretno vozilo")]
    Truck,

    [XafDisplayName("Prikolica")]
    Trailer,

    [XafDisplayName("Motocikl / Skuter")]
    Motorcycle,

    [XafDisplayName("Viličar")]
    Forklift,

    [XafDisplayName("Radni stroj")]
    HeavyMachinery,

    [XafDisplayName("Ostalo")]
    Other = 99
}
