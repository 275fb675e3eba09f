using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Utils;

public class ModelSorting : ModelNodeList<IModelSortProperty>, IModelSorting {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelSorting(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddListChildInfo("SortProperty", typeof(ModelSortProperty), typeof(IModelSorting));
        nodeInfo.AddListChildInfo("Item", typeof(ModelSortProperty), typeof(IModelSorting));
    }

    public ModelSorting(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }
}
