/*
 * Kind of inventory item, from raw material through sub-assembly to finished good, plus services.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Inventory;

public enum ItemType
{
    [XafDisplayName("Sirovina/Materijal")]
    RawMaterial,

    [XafDisplayName("Poluproizvod")]
    SubAssembly,

    [XafDisplayName("Gotovi proizvod")]
    FinishedGood,

    [XafDisplayName("Usluga")]
    Service
}
