using DevExpress.ExpressApp;

namespace cydevex.Win;

/// <summary>
/// The Windows project's module: its controllers (refresh security cache, SSO init, the remaining
/// column, the status bar full name, the absence calendar colouring) and list editors are found in
/// this assembly; it needs the business module and the Windows system module.
/// </summary>
public sealed class cydevexWinModule : ModuleBase {
    public cydevexWinModule() {
        RequiredModuleTypes.Add(typeof(cydevex.Module.cydevexModule));
        RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.Win.SystemModule.SystemWindowsFormsModule));
    }
}
