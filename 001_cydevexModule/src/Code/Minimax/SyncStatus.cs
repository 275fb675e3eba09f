/*
 * Export or sync state of a record, separating manual XML export from API sync, with explicit
 * values 0 to 3.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Minimax;

public enum SyncStatus
{
    [XafDisplayName("Nije sinkronizirano")]
    NotSynced = 0,

    [XafDisplayName("Izvezeno (XML / Ručno)")]
    Exported = 1,

    [XafDisplayName("Sinkronizirano (API)")]
    SyncedApi = 2,

    [XafDisplayName("Greška u sinkronizaciji")]
    Error = 3
}
