/*
 * Lists the states an asset can be in, each with the caption XAF shows for it in the UI.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Assets;

public enum AssetStatus
{
    [XafDisplayName("Slobodno (Na stanju)")]
    Available,

    [XafDisplayName("Zaduženo")]
    Assigned,

    [XafDisplayName("Na servisu / Kalibraciji")]
    InService,

    [XafDisplayName("Otpisano / Neaktivno")]
    Scrapped
}
