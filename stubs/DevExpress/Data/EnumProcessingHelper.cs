// Stand-in for the vendor framework (DevExpress.Data.Filtering.EnumProcessingHelper): the enums criteria may name by type and value.
using System.Reflection;

namespace DevExpress.Data.Filtering {
    /// <summary>Enums of registered assemblies are found by name when criteria name them.</summary>
    public static class EnumProcessingHelper {
        static readonly HashSet<Type> registered = new();

        public static void RegisterEnum(Type enumType) {
            if (!enumType.IsEnum) throw new ArgumentException($"{enumType} is not an enum.", nameof(enumType));
            lock (registered) registered.Add(enumType);
        }

        public static void RegisterEnums(Assembly assembly) {
            foreach (var t in assembly.GetTypes().Where(t => t.IsEnum && (t.IsPublic || t.IsNestedPublic))) RegisterEnum(t);
        }

        public static Type FindEnum(string name) {
            lock (registered) return registered.FirstOrDefault(t => t.FullName == name || t.Name == name);
        }
    }
}
