// Stand-in for the vendor framework (DevExpress XAF for Windows Forms): the Windows modules the builder adds, the trace log setup and the global settings of the vendor's controls.
using System.Configuration;
using System.Diagnostics;

namespace DevExpress.Persistent.Base {
    public enum FileLocation { None, ApplicationFolder, CurrentUserApplicationDataFolder }

    public partial class Tracing {
        public const string LogFileName = "eXpressAppFramework.log";

        /// <summary>The folder used for CurrentUserApplicationDataFolder (the program sets it).</summary>
        public static string LocalUserAppDataPath { get; set; }

        /// <summary>Where the log is written: the TraceLogLocation setting (None, ApplicationFolder, CurrentUserApplicationDataFolder), else the user's folder.</summary>
        public static FileLocation GetFileLocationFromSettings() =>
            Enum.TryParse<FileLocation>(ConfigurationManager.AppSettings["TraceLogLocation"], true, out var location) ? location : FileLocation.CurrentUserApplicationDataFolder;

        /// <summary>Sends the trace lines to eXpressAppFramework.log in the folder the settings name.</summary>
        public static void Initialize() {
            var folder = GetFileLocationFromSettings() switch {
                FileLocation.ApplicationFolder => AppDomain.CurrentDomain.BaseDirectory,
                FileLocation.CurrentUserApplicationDataFolder => LocalUserAppDataPath,
                _ => null
            };
            if (string.IsNullOrEmpty(folder) || Trace.Listeners.OfType<TextWriterTraceListener>().Any(l => l.Name == LogFileName)) return;
            Directory.CreateDirectory(folder);
            Trace.Listeners.Add(new TextWriterTraceListener(Path.Combine(folder, LogFileName), LogFileName));
            Trace.AutoFlush = true;
        }
    }
}

namespace DevExpress.ExpressApp.Win.SystemModule {
    /// <summary>The Windows shell's own module (its presence tells the modules they run in the Windows client).</summary>
    public sealed class SystemWindowsFormsModule : ModuleBase {
        public SystemWindowsFormsModule() { RequiredModuleTypes.Add(typeof(ExpressApp.SystemModule.SystemModule)); }
    }
}

namespace DevExpress.ExpressApp.FileAttachments.Win {
    public sealed class FileAttachmentsWindowsFormsModule : ModuleBase { }
}

// Imported by the program, nothing in them is called; each type only makes its namespace exist in this assembly.
namespace DevExpress.ExpressApp.Dashboards.Win { static class NamespaceMarker { } }
namespace DevExpress.ExpressApp.Scheduler.Win { static class NamespaceMarker { } }
namespace DevExpress.ExpressApp.TreeListEditors.Win { static class NamespaceMarker { } }
namespace DevExpress.ExpressApp.PivotGrid.Win { static class NamespaceMarker { } }
namespace DevExpress.ExpressApp.Office.Win { static class NamespaceMarker { } }
namespace DevExpress.ExpressApp.ReportsV2.Win { static class NamespaceMarker { } }

namespace DevExpress.XtraEditors {
    public static class WindowsFormsSettings {
        /// <summary>Applies the settings of the vendor's controls from the program's configuration (this shell's controls have none).</summary>
        public static void LoadApplicationSettings() { }
    }
}

namespace DevExpress.Utils {
    public enum ToolTipType { Default, Standard, SuperTip, Flyout }

    /// <summary>Shows tool tips of the vendor's controls; DefaultController holds the kind every control uses.</summary>
    public class ToolTipController {
        public static ToolTipController DefaultController { get; } = new();
        public ToolTipType ToolTipType { get; set; }
    }
}
