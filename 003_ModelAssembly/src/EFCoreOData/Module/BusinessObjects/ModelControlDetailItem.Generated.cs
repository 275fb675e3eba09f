/*
 * Defines an application-model node for a detail item whose two string values, ControlTypeName and
 * Caption, are declared by name in InitializeNodeInfo and then read and written through the base
 * node's keyed GetValue and SetValue.
 */
namespace EFCoreOData.Module.BusinessObjects {
    public class ModelControlDetailItem : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.Model.IModelControlDetailItem, DevExpress.ExpressApp.Model.IModelViewItem, DevExpress.ExpressApp.Model.IModelNode {
        
        public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelControlDetailItem(nodeInfo, nodeId);
        }
        
        public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
            // The third argument is true only for Caption, which is also the only property here
            // marked Localizable; keep the flag and the attribute in step when adding values.
            nodeInfo.AddValueInfo("ControlTypeName", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        }
        
        public ModelControlDetailItem(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : 
                base(nodeInfo, nodeId) {
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the type of the control that displays a Control Detail Item.")]
        [System.ComponentModel.CategoryAttribute("Data")]
        public string ControlTypeName {
            get {
                // The "ControlTypeName" key must match the declared name exactly; a misspelled key
                // reads a value the node info never declared.
                return this.GetValue<string>("ControlTypeName");
            }
            set {
                this.SetValue<string>("ControlTypeName", value);
            }
        }
        
        [System.ComponentModel.Localizable(true)]
        [System.ComponentModel.DescriptionAttribute("Specifies the caption of the current View Item.")]
        public string Caption {
            get {
                return this.GetValue<string>("Caption");
            }
            set {
                this.SetValue<string>("Caption", value);
            }
        }
    }
}
