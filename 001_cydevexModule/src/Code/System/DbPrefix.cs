/*
 * String constants, one for each functional area of the module, each equal to its own name.
 * Because they are const, their values are compiled into every assembly that references them, so
 * changing a value requires rebuilding those assemblies.
 */
namespace cydevex.Module.Code.System
{
    public static class DbPrefix
    {
        public const string Accounting = "Accounting";
        public const string Communication = "Communication";
        public const string CarPark = "CarPark";
        public const string Assets = "Assets";
        public const string CRM = "CRM";
        public const string HR = "HR";
        public const string Inventory = "Inventory";
        public const string PM = "PM";
        public const string Production = "Production";
        public const string Purchasing = "Purchasing";
        public const string Sales = "Sales";
        public const string Security = "Security";
        public const string System = "System";
        public const string Tasks = "Tasks";
        public const string PermissionPolicy = "PermissionPolicy";
        public const string Discussion = "Discussion";
    }
}
