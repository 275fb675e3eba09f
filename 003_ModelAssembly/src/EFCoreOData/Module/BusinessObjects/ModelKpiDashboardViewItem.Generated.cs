/*
 * Describes a view item in the application model that pairs a KPI name with a view, a criteria
 * string, a toolbar visibility setting and a caption. It declares the same values as
 * ModelDashboardViewItem plus KpiName, but View and Criteria receive computed defaults from the
 * KPI module's logic, while Views reuses the general dashboard view-item logic. Each default goes
 * through a public static forwarder that casts the node to this class and calls a private instance
 * method.
 */
namespace EFCoreOData.Module.BusinessObjects {
    using System;
    using DevExpress.Utils;
    using DevExpress.ExpressApp.Kpi;
    
    
    public class ModelKpiDashboardViewItem : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.Kpi.IModelKpiDashboardViewItem, DevExpress.ExpressApp.Model.IModelDashboardViewItem, DevExpress.ExpressApp.Model.IModelViewItem, DevExpress.ExpressApp.Model.IModelNode {
        
        private DevExpress.ExpressApp.Kpi.ModelKpiDashboardViewItemLogic logic;
        
        /// <summary>
        /// Factory for the (nodeInfo, nodeId) creation signature; it runs the constructor and
        /// nothing else.
        /// </summary>
        public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelKpiDashboardViewItem(nodeInfo, nodeId);
        }
        
        public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
            // KpiName is a plain string with no default, so nothing here derives it from the View
            // or Criteria values.
            nodeInfo.AddValueInfo("KpiName", typeof(string), false, false, "", "");
            // As in ModelDashboardViewItem, the fifth argument ties View to the Views value by
            // name.
            nodeInfo.AddValueInfo("View", typeof(DevExpress.ExpressApp.Model.IModelView), false, false, "Views", "");
            // Saved model data stores View as ViewId.
            nodeInfo.AddXmlName("View", "ViewId");
            // The persistent-path calculator is given GetViewDefaultValue as an inner calculator,
            // so this View has a computed default from KPI logic, which the plain dashboard view
            // item does not.
            nodeInfo.AddDefaultValue("View", new DevExpress.ExpressApp.Model.Core.ModelValuePersistentPathCalculator(new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetViewDefaultValue)));
            nodeInfo.AddValueInfo("Views", typeof(DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelView>), false, true, "", "");
            // Views keeps the same default source as the plain dashboard view item.
            nodeInfo.AddDefaultValue("Views", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetViewsDefaultValue));
            nodeInfo.AddValueInfo("Criteria", typeof(string), false, false, "", "");
            // Criteria gets a computed default here from GetCriteriaDefaultValue; in
            // ModelDashboardViewItem it has none.
            nodeInfo.AddDefaultValue("Criteria", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetCriteriaDefaultValue));
            nodeInfo.AddValueInfo("ActionsToolbarVisibility", typeof(DevExpress.ExpressApp.Templates.ActionsToolbarVisibility), false, false, "", "");
            // This constant matches the DefaultValueAttribute on ActionsToolbarVisibility.
            nodeInfo.AddDefaultValue("ActionsToolbarVisibility", DevExpress.ExpressApp.Templates.ActionsToolbarVisibility.Default);
            // Caption is the only value with the localizable flag set, matching its
            // Localizable(true) attribute.
            nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        }
        
        public static object GetViewDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            // The cast throws InvalidCastException for a node of another type, so this delegate
            // fits only ModelKpiDashboardViewItem nodes.
            return ((ModelKpiDashboardViewItem)(node)).GetViewDefaultValue();
        }
    
        private object GetViewDefaultValue() {
            // The View default comes from the KPI module's logic, given this node.
            return DevExpress.ExpressApp.Kpi.ModelKpiDashboardViewItemLogic.Get_View(this);
        }
        
        public static object GetViewsDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelKpiDashboardViewItem)(node)).GetViewsDefaultValue();
        }
    
        private object GetViewsDefaultValue() {
            // Same call as ModelDashboardViewItem makes, passing this node.
            return DevExpress.ExpressApp.Model.DomainLogics.ModelDashboardViewItemLogic.Get_Views(this);
        }
        
        public static object GetCriteriaDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelKpiDashboardViewItem)(node)).GetCriteriaDefaultValue();
        }
    
        private object GetCriteriaDefaultValue() {
            // The Criteria default also comes from the KPI module's logic, the second of the two
            // KPI-specific defaults.
            return DevExpress.ExpressApp.Kpi.ModelKpiDashboardViewItemLogic.Get_Criteria(this);
        }
        
        public ModelKpiDashboardViewItem(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : 
                base(nodeInfo, nodeId) {
            // Besides the base call, the constructor creates a separate
            // ModelKpiDashboardViewItemLogic instance for each node.
            this.logic = new DevExpress.ExpressApp.Kpi.ModelKpiDashboardViewItemLogic();
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the name of a Key Performance Indicator whose results will be displayed by the " +
            "KpiDashboardViewItem, provided by the KPI Module.")]
        public string KpiName {
            get {
                // Reads the KPI name by the key declared in InitializeNodeInfo; the key strings
                // must match exactly.
                return this.GetValue<string>("KpiName");
            }
            set {
                this.SetValue<string>("KpiName", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the View displayed by a DashboardViewItem.")]
        [System.ComponentModel.CategoryAttribute("Appearance")]
        public DevExpress.ExpressApp.Model.IModelView View {
            get {
                // The default declared for View is the wrapped KPI calculator from
                // InitializeNodeInfo.
                return this.GetValue<DevExpress.ExpressApp.Model.IModelView>("View");
            }
            set {
                this.SetValue<DevExpress.ExpressApp.Model.IModelView>("View", value);
            }
        }
        
        public DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelView> Views {
            get {
                // Getter-only, matching the true fourth argument in its declaration.
                return this.GetValue<DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelView>>("Views");
            }
        }
        
        [System.ComponentModel.CategoryAttribute("Behavior")]
        [System.ComponentModel.DescriptionAttribute("Specifies the criteria determining which object(s) are displayed by the DashboardViewI" +
            "tem‘s IModelDashboardViewItem.View.")]
        [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.Exp" +
            "ressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d70" +
            "0e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neut" +
            "ral, PublicKeyToken=b03f5f7f11d50a3a")]
        public string Criteria {
            get {
                // Reads Criteria, whose declared default is computed by GetCriteriaDefaultValue.
                return this.GetValue<string>("Criteria");
            }
            set {
                this.SetValue<string>("Criteria", value);
            }
        }
        
        [System.ComponentModel.DefaultValueAttribute(DevExpress.ExpressApp.Templates.ActionsToolbarVisibility.Default)]
        [System.ComponentModel.CategoryAttribute("Behavior")]
        [System.ComponentModel.DescriptionAttribute("Indicates whether the Action toolbar is visible in the DashboardViewItem‘s IModelDas" +
            "hboardViewItem.View.")]
        public DevExpress.ExpressApp.Templates.ActionsToolbarVisibility ActionsToolbarVisibility {
            get {
                return this.GetValue<DevExpress.ExpressApp.Templates.ActionsToolbarVisibility>("ActionsToolbarVisibility");
            }
            set {
                this.SetValue<DevExpress.ExpressApp.Templates.ActionsToolbarVisibility>("ActionsToolbarVisibility", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the caption of the current View Item.")]
        [System.ComponentModel.Localizable(true)]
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
