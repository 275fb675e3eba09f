/*
 * Business segments a CRM record can be assigned to; values run 0 to 3 in declaration order, so
 * reordering members changes their numbers.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CRM;

public enum CyledorBusinessSegment
{
    [XafDisplayName("Solarne elektrane i pohrana energije")]
    SolarAndEnergy,

    [XafDisplayName("Proizvodnja elektro ormara")]
    ElectricalCabinets,

    [XafDisplayName("Telekomunikacije (FTTH / 5G / Mreže)")]
    Telecommunications,

    [XafDisplayName("Projektiranje i ostale usluge")]
    EngineeringAndOther
}
