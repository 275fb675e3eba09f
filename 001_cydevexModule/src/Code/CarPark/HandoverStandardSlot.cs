/*
 * Fixed set of 19 photo positions for a vehicle handover, numbered explicitly so each value
 * matches the number at the start of its caption.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum HandoverStandardSlot
{
    /// <summary>
    /// Values 1 to 8 walk round the exterior; there is no 0, so an unset field of this type names
    /// no slot.
    /// </summary>
    [XafDisplayName("1. Sprijeda (Front)")] ExteriorFront = 1,
    [XafDisplayName("2. Sprijeda lijevo (Front-Left)")] ExteriorFrontLeft = 2,
    [XafDisplayName("3. Sprijeda desno (Front-Right)")] ExteriorFrontRight = 3,
    [XafDisplayName("4. Bočno lijevo (Left Side)")] ExteriorLeftSide = 4,
    [XafDisplayName("5. Bočno desno (Right Side)")] ExteriorRightSide = 5,
    [XafDisplayName("6. Straga (Back)")] ExteriorBack = 6,
    [XafDisplayName("7. Straga lijevo (Back-Left)")] ExteriorBackLeft = 7,
    [XafDisplayName("8. Straga desno (Back-Right)")] ExteriorBackRight = 8,
    /// <summary>
    /// Values 9 to 12 cover each wheel's rim and tyre.
    /// </summary>
    [XafDisplayName("9. Prednja lijeva felga / guma")] RimFrontLeft = 9,
    [XafDisplayName("10. Prednja desna felga / guma")] RimFrontRight = 10,
    [XafDisplayName("11. Stražnja lijeva felga / guma")] RimRearLeft = 11,
    [XafDisplayName("12. Stražnja desna felga / guma")] RimRearRight = 12,
    /// <summary>
    /// Values 13 to 17 cover the interior, starting with the odometer shot; 18 and 19 record the
    /// keys and fuel cards.
    /// </summary>
    [XafDisplayName("13. Kontrolna ploča s kilometrima (Cockpit/KM)")] InteriorCockpitKm = 13,
    [XafDisplayName("14. Unutrašnjost sprijeda (Sjedala)")] InteriorFront = 14,
    [XafDisplayName("15. Unutrašnjost straga")] InteriorBack = 15,
    [XafDisplayName("16. Unutrašnjost pogled s zadnjeg sjedišta")] InteriorFromBackSeat = 16,
    [XafDisplayName("17. Prtljažnik (Trunk)")] InteriorTrunk = 17,
    [XafDisplayName("18. Ključevi vozila")] KeysPicture = 18,
    [XafDisplayName("19. Kartice za gorivo")] FuelCardsPicture = 19
}
