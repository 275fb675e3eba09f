/*
 * Lists asset kinds with explicit values 0 to 4, plus Other at 99. FleetCard, at 0, is also the
 * category Asset assigns to newly created objects.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Assets {
    public enum AssetCategory {
        [XafDisplayName("Flotna / Gorivo kartica")]
        FleetCard = 0,

        [XafDisplayName("IT Oprema (Laptop / Monitor / PC)")]
        ITEquipment = 1,

        [XafDisplayName("Mobilni uređaj / SIM kartica")]
        MobileDevice = 2,

        [XafDisplayName("Ključ / Pristupna kartica")]
        KeyOrAccessCard = 3,

        [XafDisplayName("Alat / Radni instrument")]
        ToolOrMachinery = 4,

        [XafDisplayName("Ostala imovina")]
        Other = 99,
    }
}
