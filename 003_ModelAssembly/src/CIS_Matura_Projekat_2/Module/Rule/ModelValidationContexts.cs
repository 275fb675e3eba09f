/*
 * Model list node whose elements are ModelValidationContext nodes.
 */
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Validation;

namespace CIS_Matura_Projekat_2.Module.Rule
{
    public class ModelValidationContexts : ModelNodeList<IModelValidationContext>, IModelValidationContexts
    {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
        {
            return new ModelValidationContexts(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
        {
            // Both element names, "ValidationContext" and "Item", map to ModelValidationContext,
            // so a model entry using either name yields the same node type.
            nodeInfo.AddListChildInfo("ValidationContext", typeof(ModelValidationContext), typeof(IModelValidationContexts));
            nodeInfo.AddListChildInfo("Item", typeof(ModelValidationContext), typeof(IModelValidationContexts));
        }
        public ModelValidationContexts(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId)
        {
        }
    }
}
