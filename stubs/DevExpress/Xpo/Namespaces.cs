// Stand-in for the vendor framework (DevExpress XPO): namespaces the module imports though nothing in them is called.
namespace DevExpress.Xpo.Helpers {
    // The type only makes the namespace exist in this assembly.
    static class NamespaceMarker { }
}

namespace DevExpress.Xpo.Logger {
    // The type only makes the namespace exist in this assembly.
    static class NamespaceMarker { }
}
