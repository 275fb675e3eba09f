/*
 * Separates the mandatory standard handover photos from optional photos documenting damage.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum HandoverPhotoCategory
{
    [XafDisplayName("Standardni pregled (Obavezno)")]
    StandardInspection,

    [XafDisplayName("Oštećenje / Kvar (Opcionalno)")]
    DamageEvidence
}
