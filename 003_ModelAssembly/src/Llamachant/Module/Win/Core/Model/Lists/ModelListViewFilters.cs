/*
 * Defines the model list of List View filter items and adds a CurrentFilter value that picks one
 * of them. InitializeNodeInfo registers the Filter child and the CurrentFilter value, and the
 * CurrentFilter property reads and writes that value by the same key.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp.SystemModule;
using LLamachant.Module.Win.Core.Model.Nodes;
namespace LLamachant.Module.Win.Core.Model.Lists {
    public class ModelListViewFilters : ModelNodeList<IModelListViewFilterItem>,IModelListViewFilters {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelListViewFilters(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            nodeInfo.AddListChildInfo("Filter", typeof(ModelListViewFilterItem), typeof(IModelListViewFilters));
            // The source argument is "this", so the choices come from this node itself; the Method
            // value in ModelAppearanceRule puts a property name, MethodNames, in that same
            // position.
            nodeInfo.AddValueInfo("CurrentFilter", typeof(IModelListViewFilterItem), false, false, "this", "");
            // The value is written to and read from XML as CurrentFilterId rather than
            // CurrentFilter.
            nodeInfo.AddXmlName("CurrentFilter", "CurrentFilterId");
            nodeInfo.AddDefaultValue("CurrentFilter", (IModelValueCalculator)new ModelValuePersistentPathCalculator());
        }
        public ModelListViewFilters(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
        }
        [Description("Specifies a filter that must be applied to the current List View.")]
        [Category("Behavior")]
        public IModelListViewFilterItem CurrentFilter {
            get { return GetValue<IModelListViewFilterItem>("CurrentFilter"); }
            set { SetValue<IModelListViewFilterItem>("CurrentFilter", value); }
        }
    }
}
