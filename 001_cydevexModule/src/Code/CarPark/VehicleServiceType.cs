/*
 * Categories of vehicle service work, from routine oil changes through tyres and brakes to
 * bodywork, glass and air-conditioning repairs.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum VehicleServiceType
{
    [XafDisplayName("Redovni mali servis (Ulje i filteri)")]
    SmallService,

    [XafDisplayName("Veliki servis (Zupčasti remen / distribucija)")]
    MajorService,

    [XafDisplayName("Gume i vulkanizer (Zamjena / skladištenje)")]
    Tires,

    [XafDisplayName("Kočioni sustav (Pločice / diskovi)")]
    Brakes,

    [XafDisplayName("Izvanredni popravak / Kvar")]
    Repair,

    [XafDisplayName("Autopraonica / Kemijsko čišćenje")]
    CarWash,

    [XafDisplayName("Limarija i lakiranje")]
    Bodywork,

    [XafDisplayName("Zamjena stakla")]
    GlassRepair,

    [XafDisplayName("Klima uređaj (Servis i punjenje)")]
    AirConditioning,

    [XafDisplayName("Ostale usluge")]
    Other = 99
}
