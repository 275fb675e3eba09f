/*
 * Defines the list node that holds a view's layout elements, typed as IModelViewLayoutElement.
 * InitializeNodeInfo maps six element names to their node classes, with IModelViewLayout as the
 * owning interface. Create builds the list node that ModelCompositeView returns from its Layout
 * property.
 */
using System.Xml.Serialization;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Win.Layout;
using DevExpress.ExpressApp.Win.SystemModule;
using BelbenoFramework.Module.BusinessObjects.Model;
namespace ModelAssembly.Module.Win.ModelElements {
    public class ModelViewLayout : ModelNodeList<IModelViewLayoutElement>, IModelViewLayout {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelViewLayout(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            nodeInfo.AddListChildInfo("LayoutGroup", typeof(ModelLayoutGroup), typeof(IModelViewLayout));
            // The element name LayoutItem maps to ModelLayoutViewItem, so here the stored name and
            // the class name differ.
            nodeInfo.AddListChildInfo("LayoutItem", typeof(ModelLayoutViewItem), typeof(IModelViewLayout));
            nodeInfo.AddListChildInfo("SplitterItem", typeof(ModelSplitter), typeof(IModelViewLayout));
            nodeInfo.AddListChildInfo("SeparatorItem", typeof(ModelSeparator), typeof(IModelViewLayout));
            nodeInfo.AddListChildInfo("LabelItem", typeof(ModelLabel), typeof(IModelViewLayout));
            nodeInfo.AddListChildInfo("TabbedGroup", typeof(ModelTabbedGroup), typeof(IModelViewLayout));
        }
        public ModelViewLayout(ModelNodeInfo nodeInfo, string nodeId)
            : base(nodeInfo, nodeId) {
        }
    }
}
