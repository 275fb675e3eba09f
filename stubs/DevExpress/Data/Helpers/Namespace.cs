// Stand-in for the vendor framework (DevExpress.Data.Helpers): imported by the module, nothing in it is called.
namespace DevExpress.Data.Helpers {
    // The type only makes the namespace exist in this assembly.
    static class NamespaceMarker { }
}
