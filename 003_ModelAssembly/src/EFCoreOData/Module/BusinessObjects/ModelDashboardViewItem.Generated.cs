/*
 * Describes a view item in the application model that shows another model view, together with a
 * criteria string, a toolbar visibility setting and a caption. InitializeNodeInfo declares these
 * values by name; View is persisted as ViewId and given a persistent-path calculator, and the
 * getter-only Views list gets its default from the dashboard view-item logic through the usual
 * static-to-instance forwarder. The properties only read and write those named values.
 */
namespace EFCoreOData.Module.BusinessObjects {
    using System;
    using DevExpress.Utils;
    
    
    public class ModelDashboardViewItem : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.Model.IModelDashboardViewItem, DevExpress.ExpressApp.Model.IModelViewItem, DevExpress.ExpressApp.Model.IModelNode {
        
        public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelDashboardViewItem(nodeInfo, nodeId);
        }
        
        public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
            // The fifth argument links View to the Views value declared below by name, so renaming
            // either one means updating this string too.
            nodeInfo.AddValueInfo("View", typeof(DevExpress.ExpressApp.Model.IModelView), false, false, "Views", "");
            // Saved model data stores View under the name ViewId, not the property name.
            nodeInfo.AddXmlName("View", "ViewId");
            // The calculator is built without an inner default calculator, unlike
            // ModelKpiDashboardViewItem, which passes its own View calculator into the same type.
            nodeInfo.AddDefaultValue("View", new DevExpress.ExpressApp.Model.Core.ModelValuePersistentPathCalculator());
            // The fourth argument is true for Views only, matching its getter-only property.
            nodeInfo.AddValueInfo("Views", typeof(DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelView>), false, true, "", "");
            nodeInfo.AddDefaultValue("Views", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetViewsDefaultValue));
            // Criteria has no declared default here, whereas the KPI item computes one.
            nodeInfo.AddValueInfo("Criteria", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("ActionsToolbarVisibility", typeof(DevExpress.ExpressApp.Templates.ActionsToolbarVisibility), false, false, "", "");
            // This constant repeats the DefaultValueAttribute on ActionsToolbarVisibility; keep
            // both equal.
            nodeInfo.AddDefaultValue("ActionsToolbarVisibility", DevExpress.ExpressApp.Templates.ActionsToolbarVisibility.Default);
            nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        }
        
        public static object GetViewsDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            // The cast throws InvalidCastException for a node of another type.
            return ((ModelDashboardViewItem)(node)).GetViewsDefaultValue();
        }
    
        private object GetViewsDefaultValue() {
            // Calls the dashboard view-item logic with this node; ModelKpiDashboardViewItem calls
            // the same method for its own Views.
            return DevExpress.ExpressApp.Model.DomainLogics.ModelDashboardViewItemLogic.Get_Views(this);
        }
        
        public ModelDashboardViewItem(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : 
                base(nodeInfo, nodeId) {
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the View displayed by a DashboardViewItem.")]
        [System.ComponentModel.CategoryAttribute("Appearance")]
        public DevExpress.ExpressApp.Model.IModelView View {
            get {
                // Reads View by the key persisted as ViewId; the value is a model view reference
                // of type IModelView.
                return this.GetValue<DevExpress.ExpressApp.Model.IModelView>("View");
            }
            set {
                this.SetValue<DevExpress.ExpressApp.Model.IModelView>("View", value);
            }
        }
        
        public DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelView> Views {
            get {
                // Getter-only; the list comes from the Views calculator and this class exposes no
                // way to assign it.
                return this.GetValue<DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelView>>("Views");
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the criteria determining which object(s) are displayed by the DashboardViewI" +
            "tem‘s IModelDashboardViewItem.View.")]
        [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.Exp" +
            "ressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d70" +
            "0e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neut" +
            "ral, PublicKeyToken=b03f5f7f11d50a3a")]
        [System.ComponentModel.CategoryAttribute("Behavior")]
        public string Criteria {
            get {
                // Stored as a plain string; nothing in this class parses or checks it.
                return this.GetValue<string>("Criteria");
            }
            set {
                this.SetValue<string>("Criteria", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Indicates whether the Action toolbar is visible in the DashboardViewItem‘s IModelDas" +
            "hboardViewItem.View.")]
        [System.ComponentModel.CategoryAttribute("Behavior")]
        [System.ComponentModel.DefaultValueAttribute(DevExpress.ExpressApp.Templates.ActionsToolbarVisibility.Default)]
        public DevExpress.ExpressApp.Templates.ActionsToolbarVisibility ActionsToolbarVisibility {
            get {
                return this.GetValue<DevExpress.ExpressApp.Templates.ActionsToolbarVisibility>("ActionsToolbarVisibility");
            }
            set {
                this.SetValue<DevExpress.ExpressApp.Templates.ActionsToolbarVisibility>("ActionsToolbarVisibility", value);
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
