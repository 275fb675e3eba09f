/*
 * Defines two application-model node classes for column total summaries: a list node whose
 * children are summary items, and an item node holding one SummaryType value. Each class has a
 * static Create factory and a static InitializeNodeInfo that registers its child or value metadata
 * on a ModelNodeInfo.
 */
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using System.ComponentModel;
namespace Test1.Utilities.EditModelOptions {
    public class ModelColumnSummary : ModelNodeList<IModelColumnSummaryItem>, IModelColumnSummary, IModelNode, IModelList<IModelColumnSummaryItem> {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelColumnSummary(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            // Both registrations map to ModelColumnSummaryItem, so children named either
            // "ColumnSummaryItem" or "Item" become the same item class.
            nodeInfo.AddListChildInfo("ColumnSummaryItem", typeof(ModelColumnSummaryItem), typeof(IModelColumnSummary));
            nodeInfo.AddListChildInfo("Item", typeof(ModelColumnSummaryItem), typeof(IModelColumnSummary));
        }
        public ModelColumnSummary(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
        }
    }
    public class ModelColumnSummaryItem : ModelNode, IModelColumnSummaryItem, IModelNode {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelColumnSummaryItem(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            // nameof keeps this registered value name equal to the key the SummaryType property
            // reads and writes below.
            nodeInfo.AddValueInfo(nameof(SummaryType), typeof(SummaryType), false, false, "", "");
        }
        public ModelColumnSummaryItem(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
        }
        [Description("Specifies the function that calculates a value over all records within the current column (total summary).")]
        public SummaryType SummaryType {
            get {
                return GetValue<SummaryType>(nameof(SummaryType));
            }
            set {
                SetValue<SummaryType>(nameof(SummaryType), value);
            }
        }
    }
}
