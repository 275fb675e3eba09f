/*
 * A person's overall immigration standing, from not required through approval to extension or
 * refusal.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.HR;

public enum ImmigrationStatus
{
    [XafDisplayName("Nije potrebno")]
    NotRequired = 0,

    [XafDisplayName("EU/EGP građanin")]
    EUCitizen = 10,

    [XafDisplayName("U postupku")]
    InProgress = 20,

    [XafDisplayName("Odobreno")]
    Approved = 30,

    [XafDisplayName("Potrebno produženje")]
    ExtensionRequired = 40,

    [XafDisplayName("Odbijeno")]
    Declined = 99
}
