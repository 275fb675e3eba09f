/*
 * Defines the list node that holds a view's items, typed as IModelViewItem. InitializeNodeInfo
 * maps seven element names, from PropertyEditor to StaticText, to the concrete node class for each
 * kind of item, with IModelViewItems as the owning interface. Create builds the list node used as
 * ModelCompositeView's Items child.
 */
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using EFCoreOData.Module.BusinessObjects;
namespace ModelAssembly.Module.Win.ModelElements {
    public class ModelViewItems : ModelNodeList<IModelViewItem>, IModelViewItems {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelViewItems(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            // Adding another item kind takes one more line that pairs an element name with its
            // node class.
            nodeInfo.AddListChildInfo("PropertyEditor", typeof(ModelPropertyEditor), typeof(IModelViewItems));
            nodeInfo.AddListChildInfo("ActionContainerViewItem", typeof(ModelActionContainerViewItem), typeof(IModelViewItems));
            nodeInfo.AddListChildInfo("ControlDetailItem", typeof(ModelControlDetailItem), typeof(IModelViewItems));
            nodeInfo.AddListChildInfo("DashboardViewItem", typeof(ModelDashboardViewItem), typeof(IModelViewItems));
            nodeInfo.AddListChildInfo("KpiDashboardViewItem", typeof(ModelKpiDashboardViewItem), typeof(IModelViewItems));
            nodeInfo.AddListChildInfo("StaticImage", typeof(ModelStaticImage), typeof(IModelViewItems));
            nodeInfo.AddListChildInfo("StaticText", typeof(ModelStaticText), typeof(IModelViewItems));
        }
        public ModelViewItems(ModelNodeInfo nodeInfo, string nodeId)
            : base(nodeInfo, nodeId) {
        }
    }
}
