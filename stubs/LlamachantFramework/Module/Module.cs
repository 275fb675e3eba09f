// Stand-in for the third-party LlamachantFramework add-on: its base module and the attributes business classes carry.
using DevExpress.ExpressApp;

namespace LlamachantFramework.Module {
    public sealed class LlamachantFrameworkModule : ModuleBase { }
}

namespace LlamachantFramework.Module.Attributes {
    /// <summary>The class has exactly one object (a settings record): navigation opens that object's detail view.</summary>
    [AttributeUsage(AttributeTargets.Class, Inherited = true)]
    public sealed class SingletonBOAttribute : Attribute { }
}
