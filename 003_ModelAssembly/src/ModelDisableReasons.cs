/*
 * List node holding ModelReason entries. InitializeNodeInfo maps both the Reason and Item element
 * names to ModelReason, so entries stored under either name load as the same node type.
 */
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;

public class ModelDisableReasons : ModelNodeList<IModelReason>, IModelDisableReasons{
    public ModelDisableReasons(ModelNodeInfo nodeInfo, string nodeId)
        : base(nodeInfo, nodeId){
    }
    // Methods
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelDisableReasons(nodeInfo, nodeId);
    }
    public static new void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddListChildInfo("Reason", typeof(ModelReason), typeof(IModelDisableReasons));
        nodeInfo.AddListChildInfo("Item", typeof(ModelReason), typeof(IModelDisableReasons));
    }
}
