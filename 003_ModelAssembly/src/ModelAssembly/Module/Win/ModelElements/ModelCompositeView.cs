/*
 * Defines a composite view's model node, which owns two child nodes named Items and Layout.
 * InitializeNodeInfo registers both children on the node info and Create builds instances for that
 * info. The two properties fetch the children through the string indexer, so each key must match
 * its registration.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Win.Layout;
namespace ModelAssembly.Module.Win.ModelElements {
    public class ModelCompositeView : ModelNode, IModelCompositeView {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelCompositeView(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            nodeInfo.AddChildInfo("Items", typeof(ModelViewItems), typeof(IModelCompositeView), true);
            nodeInfo.AddChildInfo("Layout", typeof(ModelViewLayout), typeof(IModelCompositeView), true);
        }
        public ModelCompositeView(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }

        [Description("Provides access to the Items node.")]
        public IModelViewItems Items {
            // The cast works because the Items child is registered with ModelViewItems, which
            // implements IModelViewItems.
            get { return (IModelViewItems)this["Items"]; }
        }

        [Description("Provides access to the Layout node.")]
        public IModelViewLayout Layout {
            get { return (IModelViewLayout)this["Layout"]; }
        }
    }
}
