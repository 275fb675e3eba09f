/*
 * Defines the model list node that holds conditional appearance rules. A static Create factory
 * builds it, and InitializeNodeInfo lets child nodes named either AppearanceRule or Item become
 * ModelAppearanceRule instances.
 */
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp.ConditionalAppearance;
using LLamachant.Module.Win.Core.Model.Nodes;
namespace LLamachant.Module.Win.Core.Model.Lists {
    public class ModelAppearanceRules : ModelNodeList<IModelAppearanceRule>,IModelAppearanceRules {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelAppearanceRules(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            // Both child names register the same node type, so rules stored under either name load
            // as ModelAppearanceRule.
            nodeInfo.AddListChildInfo("AppearanceRule", typeof(ModelAppearanceRule), typeof(IModelAppearanceRules));
            nodeInfo.AddListChildInfo("Item", typeof(ModelAppearanceRule), typeof(IModelAppearanceRules));
        }
        public ModelAppearanceRules(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
        }
    }
}
