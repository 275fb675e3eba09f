/*
 * Where work is done: office or plant, from home, or in the field.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.HR;

public enum WorkLocationType
{
    [XafDisplayName("Sjedište / Ured / Pogon")]
    Office,

    [XafDisplayName("Rad od kuće (Izdvojeno mjesto)")]
    Remote,

    [XafDisplayName("Teren")]
    Field
}
