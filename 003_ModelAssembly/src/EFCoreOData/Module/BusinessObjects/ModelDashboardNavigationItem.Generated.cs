/*
 * Holds the settings of a navigation item that carries dashboard data as named values in the base
 * model node instead of fields. InitializeNodeInfo declares each value name and type once per node
 * type and attaches either a constant default or a calculator delegate. Each calculator is a
 * public static method that casts the node to this class and calls a private instance method,
 * which passes the node to a domain-logic class. The properties are typed wrappers over GetValue
 * and SetValue using the same string keys, and Items returns the child list declared through
 * AddChildInfo.
 */
namespace EFCoreOData.Module.BusinessObjects {
    using System;
    using DevExpress.ExpressApp.ConditionalAppearance;
    
    
    public class ModelDashboardNavigationItem : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.Dashboards.IModelDashboardNavigationItem, DevExpress.ExpressApp.SystemModule.IModelNavigationItem, DevExpress.ExpressApp.Model.IModelNode, DevExpress.ExpressApp.Model.IModelBaseChoiceActionItem, DevExpress.ExpressApp.Model.IModelToolTip, DevExpress.ExpressApp.Model.IModelChoiceActionItemChildItemsDisplayStyle, DevExpress.ExpressApp.Model.IModelToolTipOptions, DevExpress.ExpressApp.Security.IModelNavigationItemPath {
        
        /// <summary>
        /// Factory matching the (nodeInfo, nodeId) creation signature; it only runs the
        /// constructor, which itself does nothing beyond the base call.
        /// </summary>
        public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelDashboardNavigationItem(nodeInfo, nodeId);
        }
        
        public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
            // DashboardTitle, ObjectKey, QuickAccessItem and Shortcut are the only values declared
            // here without an AddDefaultValue entry.
            nodeInfo.AddValueInfo("DashboardTitle", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("ObjectKey", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("View", typeof(DevExpress.ExpressApp.Model.IModelView), false, false, "", "");
            // View gets no constant; the calculator receives the node itself, so
            // GetViewDefaultValue works the default out from that node rather than fixing it when
            // the type is set up.
            nodeInfo.AddDefaultValue("View", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetViewDefaultValue));
            // Declares the Items child slot, created as ModelNavigationItems and holding
            // IModelNavigationItem elements; the Items property reaches it by this same name
            // through the node indexer.
            nodeInfo.AddChildInfo("Items", typeof(ModelNavigationItems), typeof(DevExpress.ExpressApp.SystemModule.IModelNavigationItem), true);
            nodeInfo.AddValueInfo("QuickAccessItem", typeof(bool), false, false, "", "");
            nodeInfo.AddValueInfo("Visible", typeof(bool), false, false, "", "");
            // This constant and DefaultValueAttribute(true) on the Visible property are separate
            // declarations of the same default; change both together or the property's declared
            // default and the model's default will differ.
            nodeInfo.AddDefaultValue("Visible", true);
            // The third argument is true for Caption, ToolTip and ToolTipTitle only, the same
            // three properties that carry Localizable(true).
            nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("Caption", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetCaptionDefaultValue));
            nodeInfo.AddValueInfo("ImageName", typeof(string), false, false, "", "");
            nodeInfo.AddDefaultValue("ImageName", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetImageNameDefaultValue));
            nodeInfo.AddValueInfo("Shortcut", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("ToolTip", typeof(string), true, false, "", "");
            // Matches the DefaultValueAttribute on ToolTip; as with Visible, the two are kept
            // equal by hand.
            nodeInfo.AddDefaultValue("ToolTip", "");
            // ChildItemsDisplayStyle takes its default from a calculator, not a constant, so its
            // starting style comes from the display-style logic via
            // GetChildItemsDisplayStyleDefaultValue.
            nodeInfo.AddValueInfo("ChildItemsDisplayStyle", typeof(DevExpress.ExpressApp.Templates.ActionContainers.ItemsDisplayStyle), false, false, "", "");
            nodeInfo.AddDefaultValue("ChildItemsDisplayStyle", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetChildItemsDisplayStyleDefaultValue));
            nodeInfo.AddValueInfo("ToolTipTitle", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("ToolTipTitle", "");
            nodeInfo.AddValueInfo("ToolTipIconType", typeof(DevExpress.Persistent.Base.ToolTipIconType), false, false, "", "");
            // This constant repeats the DefaultValueAttribute on the ToolTipIconType property.
            nodeInfo.AddDefaultValue("ToolTipIconType", DevExpress.Persistent.Base.ToolTipIconType.Default);
            // ItemPath is the only value here whose fourth argument is true, and the matching
            // ItemPath property has a getter but no setter, so the calculator on the next line is
            // its only source in this class.
            nodeInfo.AddValueInfo("ItemPath", typeof(string), false, true, "", "");
            nodeInfo.AddDefaultValue("ItemPath", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetItemPathDefaultValue));
        }
        
        /// <summary>
        /// Static form required by the calculator delegate; the cast throws InvalidCastException if
        /// this delegate is ever handed a node of another type.
        /// </summary>
        public static object GetViewDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelDashboardNavigationItem)(node)).GetViewDefaultValue();
        }
    
        private object GetViewDefaultValue() {
            // The View default comes from the dashboards module's navigation-item logic, the only
            // default in this class taken from that module.
            return DevExpress.ExpressApp.Dashboards.ModelDashboardNavigationItemDomainLogic.Get_View(this);
        }
        
        public static object GetCaptionDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelDashboardNavigationItem)(node)).GetCaptionDefaultValue();
        }
    
        private object GetCaptionDefaultValue() {
            // Caption and ImageName defaults both come from the same general navigation-item logic
            // class, unlike View's.
            return DevExpress.ExpressApp.SystemModule.ModelNavigationItemDomainLogic.Get_Caption(this);
        }
        
        public static object GetImageNameDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelDashboardNavigationItem)(node)).GetImageNameDefaultValue();
        }
    
        private object GetImageNameDefaultValue() {
            return DevExpress.ExpressApp.SystemModule.ModelNavigationItemDomainLogic.Get_ImageName(this);
        }
        
        public static object GetChildItemsDisplayStyleDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelDashboardNavigationItem)(node)).GetChildItemsDisplayStyleDefaultValue();
        }
    
        private object GetChildItemsDisplayStyleDefaultValue() {
            // Display style comes from the choice-action-item logic rather than the
            // navigation-item logic used for Caption and ImageName.
            return DevExpress.ExpressApp.SystemModule.ModelChoiceActionItemChildItemsDisplayStyleDomainLogic.Get_ChildItemsDisplayStyle(this);
        }
        
        public static object GetItemPathDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelDashboardNavigationItem)(node)).GetItemPathDefaultValue();
        }
    
        private object GetItemPathDefaultValue() {
            // ItemPath's value is produced by the security module's logic from this node; nothing
            // in this class can set it.
            return DevExpress.ExpressApp.Security.ModelNavigationItemPathDomainLogic.Get_ItemPath(this);
        }
        
        /// <summary>
        /// Holds no fields and sets no values, so a new node's values come only from later
        /// assignments or from the defaults in InitializeNodeInfo.
        /// </summary>
        public ModelDashboardNavigationItem(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : 
                base(nodeInfo, nodeId) {
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the title of dashboard associated with the current navigation item.")]
        [System.ComponentModel.CategoryAttribute("Data")]
        public string DashboardTitle {
            get {
                // Each getter and setter uses a literal key that must equal the name declared in
                // InitializeNodeInfo; a typo reads or writes a name the node info never declared.
                return this.GetValue<string>("DashboardTitle");
            }
            set {
                this.SetValue<string>("DashboardTitle", value);
            }
        }
        
        public string ObjectKey {
            get {
                return this.GetValue<string>("ObjectKey");
            }
            set {
                this.SetValue<string>("ObjectKey", value);
            }
        }
        
        public DevExpress.ExpressApp.Model.IModelView View {
            get {
                // Reads View through the same key whose default is the GetViewDefaultValue
                // calculator declared in InitializeNodeInfo.
                return this.GetValue<DevExpress.ExpressApp.Model.IModelView>("View");
            }
            set {
                this.SetValue<DevExpress.ExpressApp.Model.IModelView>("View", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Provides access to the child Items node.")]
        public DevExpress.ExpressApp.SystemModule.IModelNavigationItems Items {
            get {
                // Unlike the value properties, Items fetches a child node through the indexer and
                // casts it to IModelNavigationItems; it has no setter and is not declared with
                // AddValueInfo, and a child that does not implement the interface makes the cast
                // throw InvalidCastException.
                return ((DevExpress.ExpressApp.SystemModule.IModelNavigationItems)(this["Items"]));
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies if the current navigation item is available via the QuickAccessNavigation Action" +
            " Container in the ASP.NET Web Forms application.")]
        [System.ComponentModel.CategoryAttribute("Behavior")]
        public bool QuickAccessItem {
            get {
                return this.GetValue<bool>("QuickAccessItem");
            }
            set {
                this.SetValue<bool>("QuickAccessItem", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Indicates whether the current navigation item is active.")]
        [System.ComponentModel.CategoryAttribute("Behavior")]
        [System.ComponentModel.DefaultValueAttribute(true)]
        public bool Visible {
            get {
                return this.GetValue<bool>("Visible");
            }
            set {
                this.SetValue<bool>("Visible", value);
            }
        }

        [System.ComponentModel.Localizable(true)]
        [System.ComponentModel.DescriptionAttribute("Specifies the current Item caption.")]
        public string Caption {
            get {
                // Caption is localizable per the true third argument in InitializeNodeInfo, and
                // its default is computed by GetCaptionDefaultValue.
                return this.GetValue<string>("Caption");
            }
            set {
                this.SetValue<string>("Caption", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the name of the image that is displayed for the current Item.")]
        [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.Express" +
            "App.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49" +
            "a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral" +
            ", PublicKeyToken=b03f5f7f11d50a3a")]
        [System.ComponentModel.CategoryAttribute("Appearance")]
        public string ImageName {
            get {
                // The Editor attribute above names the design-time editor type and its base type
                // as assembly-qualified strings, which are resolved by name only when a designer
                // asks for an editor.
                return this.GetValue<string>("ImageName");
            }
            set {
                this.SetValue<string>("ImageName", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the current Item’s shortcut.")]
        public string Shortcut {
            get {
                // Shortcut is a free-form string; no parsing or validation happens in this class.
                return this.GetValue<string>("Shortcut");
            }
            set {
                this.SetValue<string>("Shortcut", value);
            }
        }

        [System.ComponentModel.EditorAttribute("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors, Version=4.0.0.0," +
            " Culture=neutral, PublicKeyToken=b77a5c561934e089", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral" +
            ", PublicKeyToken=b03f5f7f11d50a3a")]
        [System.ComponentModel.DescriptionAttribute("Specifies the tooltip text.")]
        [System.ComponentModel.DefaultValueAttribute("")]
        [System.ComponentModel.Localizable(true)]
        public string ToolTip {
            get {
                // ToolTip's Editor attribute also gives its types as strings, pointing to a
                // multiline text editor for design time.
                return this.GetValue<string>("ToolTip");
            }
            set {
                this.SetValue<string>("ToolTip", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the navbar group style when the IModelRootNavigationItems.NavigationStyle " +
            "property is set to NavigationStyle.NavBar. Has effect in WinForms applications o" +
            "nly.")]
        [System.ComponentModel.CategoryAttribute("Behavior")]
        public DevExpress.ExpressApp.Templates.ActionContainers.ItemsDisplayStyle ChildItemsDisplayStyle {
            get {
                return this.GetValue<DevExpress.ExpressApp.Templates.ActionContainers.ItemsDisplayStyle>("ChildItemsDisplayStyle");
            }
            set {
                this.SetValue<DevExpress.ExpressApp.Templates.ActionContainers.ItemsDisplayStyle>("ChildItemsDisplayStyle", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the title of the tooltip. Has effect in Windows Forms applications only.")]
        [System.ComponentModel.DefaultValueAttribute("")]
        [System.ComponentModel.Localizable(true)]
        public string ToolTipTitle {
            get {
                // ToolTipTitle is localizable and defaults to the same constant as its
                // DefaultValueAttribute.
                return this.GetValue<string>("ToolTipTitle");
            }
            set {
                this.SetValue<string>("ToolTipTitle", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the tooltip icon. Has effect in Windows Forms applications only.")]
        [System.ComponentModel.DefaultValueAttribute(DevExpress.Persistent.Base.ToolTipIconType.Default)]
        public DevExpress.Persistent.Base.ToolTipIconType ToolTipIconType {
            get {
                return this.GetValue<DevExpress.Persistent.Base.ToolTipIconType>("ToolTipIconType");
            }
            set {
                this.SetValue<DevExpress.Persistent.Base.ToolTipIconType>("ToolTipIconType", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("")]
        [System.ComponentModel.CategoryAttribute("Misc")]
        public string ItemPath {
            get {
                // Getter-only in this class; its value comes from the ItemPath calculator declared
                // in InitializeNodeInfo.
                return this.GetValue<string>("ItemPath");
            }
        }
    }
}
