/*
 * Causes of vehicle damage or loss, from collisions and weather to theft.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum IncidentType
{
    [XafDisplayName("Prometna nesreća / Sudar")]
    Collision,

    [XafDisplayName("Oštećenje od tuče / Nevrijeme")]
    HailDamage,

    [XafDisplayName("Oštećenje na parkingu (Neznani počinitelj)")]
    ParkingDamage,

    [XafDisplayName("Vandalizam / Ogrebotina")]
    Vandalism,

    [XafDisplayName("Udar u divljač / Životinju")]
    AnimalStrike,

    [XafDisplayName("Lom stakla")]
    GlassBreakage,

    [XafDisplayName("Krađa / Provala")]
    Theft,

    [XafDisplayName("Ostalo")]
    Other = 99
}
