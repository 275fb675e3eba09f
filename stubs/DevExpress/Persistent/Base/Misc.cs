// Stand-in for the vendor framework (DevExpress.Persistent.Base): action categories, security enums, tracing and enum registration.
using System.Reflection;

namespace DevExpress.Persistent.Base {
    /// <summary>The toolbar group an action is shown in.</summary>
    public enum PredefinedCategory { Unspecified, Edit, RecordEdit, View, Tools, Filters, Reports, Export, Search, FullTextSearch, ObjectsCreation, Save, Close, PopupActions, Menu }

    public enum SecurityPermissionState { Allow, Deny }

    /// <summary>Operation names of the permission system, separated by ';' when several.</summary>
    public static class SecurityOperations {
        public const string Read = "Read";
        public const string Write = "Write";
        public const string Create = "Create";
        public const string Delete = "Delete";
        public const string Navigate = "Navigate";
        public const string ReadWriteAccess = Read + ";" + Write;
        public const string CRUDAccess = Create + ";" + Read + ";" + Write + ";" + Delete;
        public const string FullAccess = CRUDAccess + ";" + Navigate;
    }

    /// <summary>Writes the application's trace lines to System.Diagnostics.Trace.</summary>
    public partial class Tracing {
        public static Tracing Tracer { get; } = new();

        public void LogText(string text) => System.Diagnostics.Trace.WriteLine($"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff} {text}");
    }

    public interface IValueManager<T> {
        bool CanManageValue { get; }
        T Value { get; set; }
    }

    /// <summary>Values kept by key for the running process (the Windows client has one user per process).</summary>
    public static class ValueManager {
        static readonly Dictionary<string, object> managers = new();

        public static IValueManager<T> GetValueManager<T>(string key) {
            lock (managers) {
                if (!managers.TryGetValue(key, out var m)) managers[key] = m = new ProcessValueManager<T>();
                return (IValueManager<T>)m;
            }
        }

        sealed class ProcessValueManager<T> : IValueManager<T> {
            public bool CanManageValue => true;
            public T Value { get; set; }
        }
    }
}
