/*
 * Fuel gauge reading in quarter steps, ordered from reserve (0) to full (4), so comparing values
 * compares amounts.
 */
using DevExpress.ExpressApp.DC;
using System;

namespace cydevex.Module.Code.CarPark;

public enum FuelLevel
{
    [XafDisplayName("Prazan / Rezerva (0-10%)")]
    Reserve,

    [XafDisplayName("1/4 Spremnika")]
    Quarter,

    [XafDisplayName("1/2 Spremnika")]
    Half,

    [XafDisplayName("3/4 Spremnika")]
    ThreeQuarters,

    [XafDisplayName("Pun spremnik (100%)")]
    Full
}
