// Stand-in for the vendor framework (DevExpress.Persistent.Base): namespaces the module imports though nothing in them is called.
namespace DevExpress.Persistent.Base.ReportsV2 {
    // Imported by the module, nothing in it is called; the type only makes the namespace exist in this assembly.
    static class NamespaceMarker { }
}

namespace DevExpress.Persistent.Base.Reports {
    // Imported by the module, nothing in it is called; the type only makes the namespace exist in this assembly.
    static class NamespaceMarker { }
}

namespace DevExpress.Persistent.Base.Notifications {
    // Imported by the module, nothing in it is called; the type only makes the namespace exist in this assembly.
    static class NamespaceMarker { }
}

namespace DevExpress.Persistent.Base.General {
    // Imported by the module, nothing in it is called; the type only makes the namespace exist in this assembly.
    static class NamespaceMarker { }
}
