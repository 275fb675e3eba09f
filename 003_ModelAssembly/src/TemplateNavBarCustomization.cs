/*
 * Defines model nodes for customizing a template's navigation bar. These are a list of per-group
 * customizations that also carries bar-wide width, group-count and visibility values, a group node
 * with a single visibility flag, and a separate node for the compact office-style navigation bar.
 * Each InitializeNodeInfo registers the values with their types and any defaults. The typed
 * properties read and write those same value names through GetValue and SetValue.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.NodeGenerators;
using DevExpress.ExpressApp.Win.Templates;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp.Win.Templates.Utils;
using DevExpress.ExpressApp.Win.SystemModule;

public class ModelTemplateNavBarCustomization : ModelNodeList<IModelTemplateNavBarGroupCustomization>, IModelTemplateNavBarCustomization {
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelTemplateNavBarCustomization(nodeInfo, nodeId);
    }
    public static new void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // Only one element name is registered for entries here, with no generic "Item" alias.
        nodeInfo.AddListChildInfo("NavBarGroupCustomization", typeof(ModelTemplateNavBarGroupCustomization), typeof(IModelTemplateNavBarCustomization));
        // Width is neither required nor read-only and has no registered default, unlike the value
        // that follows.
        nodeInfo.AddValueInfo("Width", typeof(Int32), false/*isRequired*/, false/*isReadOnly*/, "", "");
        nodeInfo.AddValueInfo("NavigationPaneMaxVisibleGroups", typeof(Int32), false/*isRequired*/, false/*isReadOnly*/, "", "");
        // The registered default of -1 must stay in step with the DefaultValue attribute on the
        // property, which states the same default through System.ComponentModel.
        nodeInfo.AddDefaultValue("NavigationPaneMaxVisibleGroups", -1);
        // NavBarControlVisibility is an enum-typed value with no registered default.
        nodeInfo.AddValueInfo("NavBarControlVisibility", typeof(NavBarControlVisibility), false/*isRequired*/, false/*isReadOnly*/, "", "");
    }
    public ModelTemplateNavBarCustomization(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    public Int32 Width {
        get { return GetValue<Int32>("Width"); }
        // The setter stores under the same key the getter reads, so both strings must equal the
        // name given to AddValueInfo.
        set { SetValue<Int32>("Width", value); }
    }
    [DefaultValue(-1)]
    public Int32 NavigationPaneMaxVisibleGroups {
        get { return GetValue<Int32>("NavigationPaneMaxVisibleGroups"); }
        set { SetValue<Int32>("NavigationPaneMaxVisibleGroups", value); }
    }
    public NavBarControlVisibility NavBarControlVisibility {
        get { return GetValue<NavBarControlVisibility>("NavBarControlVisibility"); }
        set { SetValue<NavBarControlVisibility>("NavBarControlVisibility", value); }
    }
}

public class ModelTemplateNavBarGroupCustomization : ModelNode, IModelTemplateNavBarGroupCustomization {
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelTemplateNavBarGroupCustomization(nodeInfo, nodeId);
    }
    public static new void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("NavigationPaneVisible", typeof(Boolean), false/*isRequired*/, false/*isReadOnly*/, "", "");
        // Groups default to visible in the navigation pane; the DefaultValue(true) attribute below
        // repeats this and must match it.
        nodeInfo.AddDefaultValue("NavigationPaneVisible", true);
    }
    public ModelTemplateNavBarGroupCustomization(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [DefaultValue(true)]
    public Boolean NavigationPaneVisible {
        get { return GetValue<Boolean>("NavigationPaneVisible"); }
        set { SetValue<Boolean>("NavigationPaneVisible", value); }
    }
}

public class ModelTemplateOfficeNavigationBarCustomization : ModelNode, IModelTemplateOfficeNavigationBarCustomization {
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelTemplateOfficeNavigationBarCustomization(nodeInfo, nodeId);
    }
    public static new void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("Compact", typeof(Boolean), false/*isRequired*/, false/*isReadOnly*/, "", "");
        nodeInfo.AddDefaultValue("Compact", true);
        // Compact defaults to true above, while MaxItemCount has no registered default and no
        // DefaultValue attribute.
        nodeInfo.AddValueInfo("MaxItemCount", typeof(Int32), false/*isRequired*/, false/*isReadOnly*/, "", "");
    }
    public ModelTemplateOfficeNavigationBarCustomization(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [DefaultValue(true)]
    public Boolean Compact {
        get { return GetValue<Boolean>("Compact"); }
        set { SetValue<Boolean>("Compact", value); }
    }
    public Int32 MaxItemCount {
        get { return GetValue<Int32>("MaxItemCount"); }
        set { SetValue<Int32>("MaxItemCount", value); }
    }
}
