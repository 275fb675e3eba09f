using DevExpress.ExpressApp.Win;

namespace cydevex.Win;

/// <summary>
/// The portal's Windows application, made by ApplicationBuilder (UseApplication); its windows carry the
/// portal's name.
/// </summary>
public class cydevexWindowsFormsApplication : WinApplication {
    public cydevexWindowsFormsApplication() {
        ApplicationName = "cyledor portal";
    }
}
