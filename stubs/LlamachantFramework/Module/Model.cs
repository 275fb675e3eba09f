// Stand-in for the model interfaces of the third-party add-on LlamachantFramework that the application model implements, and the default it computes for them.
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;

namespace LlamachantFramework.Module.Controllers.General {
    public interface IModelAllowDeleteOnNonAggregatedCollections : IModelNode { }
    public interface IModelDefaultAllowDeleteOnNonAggregatedCollections : IModelNode { }
    public interface IModelAllowOpenDetailView : IModelNode { }
    public interface IModelToolbarVisibility : IModelNode { }

    /// <summary>A list view allows deleting non-aggregated objects as the application's options say.</summary>
    public static class ModelAllowDeleteOnNonAggregatedCollections {
        public static object Get_AllowDeleteNonAggregatedObject(IModelNode listView) =>
            (listView as ModelNode)?.Application is ModelNode application && application["Options"] is ModelNode options
                && options.NodeInfo.GetValueInfo("AllowDeleteNonAggregatedObjects") != null && options.GetValue<bool>("AllowDeleteNonAggregatedObjects");
    }
}

namespace LlamachantFramework.Module.Controllers.AuditTrail {
    public enum AuditTrailOption { }
    public interface IModelAuditTrailOptions : IModelNode { }
}

namespace LlamachantFramework.Module.Interfaces.Model {
    public interface IModelHighlightOptions : IModelNode { }
    public interface IModelObjectSpaceOptions : IModelNode { }
}
