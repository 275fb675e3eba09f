/*
 * Defines the root navigation node of an application model, with the properties that decide which
 * navigation control is used, what it shows and what item opens at startup. Each property keeps no
 * field of its own: it reads and writes a named value through the inherited GetValue and SetValue.
 * The names, types and defaults of those values are registered in InitializeNodeInfo, and a node
 * is built through Create. The AllItems and StartupNavigationItem defaults are computed on demand
 * by static callbacks that cast the node back to this class and pass it to
 * ModelNavigationItemsDomainLogic.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.PivotChart;
using DevExpress.ExpressApp.ReportsV2;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.ExpressApp.Templates.ActionContainers;
using DevExpress.ExpressApp.ViewVariantsModule;
using DevExpress.ExpressApp.Win.SystemModule;
using DevExpress.ExpressApp.Win.Templates.Navigation;

public class ModelRootNavigationItems : ModelNode, IModelRootNavigationItems, IModelNode, IModelPivotChartNavigation,
    IModelNavigationItemsForReports, IModelRootGroupsStyle, IModelNavigationItemsVariantSettings
{
    /// <summary>
    /// Factory used to build a node from its node info and id; it only forwards both to the
    /// constructor, so any setup belongs in InitializeNodeInfo or the base class.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelRootNavigationItems(nodeInfo, nodeId);
    }

    /// <summary>
    /// Registers the schema this node's accessors depend on; every string key used by a getter or
    /// setter below must match a name registered here, or the values it reads and writes will not
    /// match the registered ones.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
    {
        // Declares the Items child node, backed by ModelNavigationItems, which the Items property
        // later reads through the node indexer.
        nodeInfo.AddChildInfo("Items", typeof(ModelNavigationItems), typeof(IModelRootNavigationItems), true);
        // AllItems is the only value registered with the fourth flag set to true, and its property
        // has a getter but no setter.
        nodeInfo.AddValueInfo("AllItems", typeof(IModelList<IModelNavigationItem>), false, true, "", "");
        // AllItems has no fixed default; the calculator calls back into GetAllItemsDefaultValue
        // each time the default is needed.
        nodeInfo.AddDefaultValue("AllItems", new ModelValueDefaultCalculator(GetAllItemsDefaultValue), (string)null);
        // The fifth argument links StartupNavigationItem to the AllItems value by name.
        nodeInfo.AddValueInfo("StartupNavigationItem", typeof(IModelNavigationItem), false, false, "AllItems", "");
        // The computed default is wrapped in a ModelValuePersistentPathCalculator around the same
        // kind of default calculator used for AllItems.
        nodeInfo.AddDefaultValue("StartupNavigationItem",
            new ModelValuePersistentPathCalculator(new ModelValueDefaultCalculator(GetStartupNavigationItemDefaultValue)));
        nodeInfo.AddValueInfo("DefaultParentImageName", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("DefaultLeafImageName", typeof(string), false, false, "", "");
        // The last argument names the same converter type as the TypeConverter attribute on the
        // NavigationStyle property, so both should change together.
        nodeInfo.AddValueInfo("NavigationStyle", typeof(NavigationStyle), false, false, "",
            "DevExpress.ExpressApp.Model.NavigationStylesConverter, DevExpress.ExpressApp.v24.2, Version=24.2" +
            ".14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        // The defaults registered here, Accordion, List, true, "Navigation" and "View Variants",
        // are repeated in DefaultValue attributes on the matching properties; changing one without
        // the other makes the property grid disagree with the model about what counts as the
        // default.
        nodeInfo.AddDefaultValue("NavigationStyle", NavigationStyle.Accordion);
        nodeInfo.AddValueInfo("DefaultChildItemsDisplayStyle", typeof(ItemsDisplayStyle), false, false, "", "");
        nodeInfo.AddDefaultValue("DefaultChildItemsDisplayStyle", ItemsDisplayStyle.List);
        nodeInfo.AddValueInfo("ShowImages", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("ShowImages", true);
        nodeInfo.AddValueInfo("GenerateRelatedAnalysisGroup", typeof(bool), false, false, "", "");
        // The caption values are registered with the third flag set to true, matching the
        // Localizable(true) attribute each caption property carries.
        nodeInfo.AddValueInfo("RelatedAnalysisGroupCaption", typeof(string), true, false, "", "");
        nodeInfo.AddValueInfo("GenerateRelatedReportsGroup", typeof(bool), false, false, "", "");
        nodeInfo.AddValueInfo("RelatedReportsGroupCaption", typeof(string), true, false, "", "");
        // RootGroupsStyle and the three GenerateRelated flags are registered without an
        // AddDefaultValue call.
        nodeInfo.AddValueInfo("RootGroupsStyle", typeof(RootGroupsStyle), false, false, "", "");
        nodeInfo.AddValueInfo("NavigationCaption", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("NavigationCaption", "Navigation");
        nodeInfo.AddValueInfo("GenerateRelatedViewVariantsGroup", typeof(bool), false, false, "", "");
        nodeInfo.AddValueInfo("RelatedViewVariantsGroupCaption", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("RelatedViewVariantsGroupCaption", "View Variants");
    }

    /// <summary>
    /// Static entry point for the default calculator; the cast throws InvalidCastException if the
    /// callback is ever attached to a node of another class.
    /// </summary>
    public static object GetAllItemsDefaultValue(ModelNode node)
    {
        return ((ModelRootNavigationItems)node).GetAllItemsDefaultValue();
    }

    /// <summary>
    /// Delegates the computation to the domain logic, passing this node.
    /// </summary>
    private object GetAllItemsDefaultValue()
    {
        return ModelNavigationItemsDomainLogic.Get_AllItems(this);
    }

    /// <summary>
    /// Same pattern as GetAllItemsDefaultValue, for the startup item; it relies on the same cast.
    /// </summary>
    public static object GetStartupNavigationItemDefaultValue(ModelNode node)
    {
        return ((ModelRootNavigationItems)node).GetStartupNavigationItemDefaultValue();
    }

    /// <summary>
    /// The value returned here is the default the persistent path calculator works with for
    /// StartupNavigationItem.
    /// </summary>
    private object GetStartupNavigationItemDefaultValue()
    {
        return ModelNavigationItemsDomainLogic.Get_StartupNavigationItem(this);
    }

    public ModelRootNavigationItems(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId)
    {
    }

    /// <summary>
    /// Reads the child registered as "Items" and casts it to IModelNavigationItems.
    /// </summary>
    [Description("Provides access to the child Items node.")]
    public IModelNavigationItems Items => (IModelNavigationItems)this["Items"];

    /// <summary>
    /// Read-only: the list comes from the registered default calculator.
    /// </summary>
    public IModelList<IModelNavigationItem> AllItems => GetValue<IModelList<IModelNavigationItem>>("AllItems");

    /// <summary>
    /// Stored as a model value rather than a field, so setting it goes through SetValue.
    /// </summary>
    [Description("Specifies a navigation item which is activated when the application is loaded. No View is shown at startup " +
                 "when this property value is not specified.")]
    [Category("Behavior")]
    public IModelNavigationItem StartupNavigationItem
    {
        get => GetValue<IModelNavigationItem>("StartupNavigationItem");
        set => SetValue("StartupNavigationItem", value);
    }

    /// <summary>
    /// The editor is named by an assembly-qualified string, so this class needs no compile-time
    /// reference to the WinForms editor assembly.
    /// </summary>
    [Description(
        "Specifies the name of the image displayed by default for the navigation items which have child navigation items.")]
    [Category("Appearance")]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win" +
            ".v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a",
        "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b0" +
        "3f5f7f11d50a3a")]
    public string DefaultParentImageName
    {
        get => GetValue<string>("DefaultParentImageName");
        set => SetValue("DefaultParentImageName", value);
    }

    [Description("Specifies the name of the image displayed by default for the navigation items which do not have " +
                 "child navigation items.")]
    [Category("Appearance")]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win" +
            ".v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a",
        "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b0" +
        "3f5f7f11d50a3a")]
    public string DefaultLeafImageName
    {
        get => GetValue<string>("DefaultLeafImageName");
        set => SetValue("DefaultLeafImageName", value);
    }

    /// <summary>
    /// RefreshProperties.All makes a property grid re-query every property after this one changes.
    /// </summary>
    [Description("Specifies the control to be used as the navigation control.")]
    [DefaultValue(NavigationStyle.Accordion)]
    [Category("Appearance")]
    [RefreshProperties(RefreshProperties.All)]
    [TypeConverter("DevExpress.ExpressApp.Model.NavigationStylesConverter, DevExpress.ExpressApp.v24.2, Version=24.2" +
                   ".14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    public NavigationStyle NavigationStyle
    {
        get => GetValue<NavigationStyle>("NavigationStyle");
        set => SetValue("NavigationStyle", value);
    }

    /// <summary>
    /// The description ties this setting to the NavBar style of NavigationStyle.
    /// </summary>
    [Description("Specifies the default navbar group style when the IModelRootNavigationItems.NavigationStyle property is set to NavigationStyle.NavBar.")]
    [DefaultValue(ItemsDisplayStyle.List)]
    [Category("Appearance")]
    public ItemsDisplayStyle DefaultChildItemsDisplayStyle
    {
        get => GetValue<ItemsDisplayStyle>("DefaultChildItemsDisplayStyle");
        set => SetValue("DefaultChildItemsDisplayStyle", value);
    }

    /// <summary>
    /// Its registered default is true, matching the DefaultValue attribute.
    /// </summary>
    [Description(
        "Specifies whether the navigation control shows images for navigation items in WinForms " +
        " and ASP .NET Core Blazor applications, as well as ASP.NET Web Forms applications with the new web UI.")]
    [DefaultValue(true)]
    [Category("Behavior")]
    public bool ShowImages
    {
        get => GetValue<bool>("ShowImages");
        set => SetValue("ShowImages", value);
    }

    /// <summary>
    /// Each GenerateRelated flag pairs with a caption property below.
    /// </summary>
    [Description("Specifies whether context navigation is enabled for the Analysis module.")]
    [Category("Behavior")]
    public bool GenerateRelatedAnalysisGroup
    {
        get => GetValue<bool>("GenerateRelatedAnalysisGroup");
        set => SetValue("GenerateRelatedAnalysisGroup", value);
    }

    [Description("Specifies the caption for the navigation items generated by the Analysis module, when context " +
                 "navigation is enabled.")]
    [Localizable(true)]
    public string RelatedAnalysisGroupCaption
    {
        get => GetValue<string>("RelatedAnalysisGroupCaption");
        set => SetValue("RelatedAnalysisGroupCaption", value);
    }

    [Description("Specifies whether context navigation is enabled for the Reports V2 Module.")]
    [Category("Behavior")]
    public bool GenerateRelatedReportsGroup
    {
        get => GetValue<bool>("GenerateRelatedReportsGroup");
        set => SetValue("GenerateRelatedReportsGroup", value);
    }

    [Description("Specifies the caption for the navigation items generated by the Reports V2 Module, when context " +
                 "navigation is enabled.")]
    [Localizable(true)]
    public string RelatedReportsGroupCaption
    {
        get => GetValue<string>("RelatedReportsGroupCaption");
        set => SetValue("RelatedReportsGroupCaption", value);
    }

    /// <summary>
    /// Like the GenerateRelated flags, this value is registered without an AddDefaultValue call.
    /// </summary>
    [Category("Appearance")]
    [Description("Specifies the style of the navigation root group.")]
    public RootGroupsStyle RootGroupsStyle
    {
        get => GetValue<RootGroupsStyle>("RootGroupsStyle");
        set => SetValue("RootGroupsStyle", value);
    }

    /// <summary>
    /// Registered as localizable with the default "Navigation".
    /// </summary>
    [Localizable(true)]
    [Description("Specifies the navigation control‘s caption when IModelRootNavigationItems.NavigationStyle is set to " +
                 "TreeList in WinForms applications with enabled Light Style.")]
    [DefaultValue("Navigation")]
    public string NavigationCaption
    {
        get => GetValue<string>("NavigationCaption");
        set => SetValue("NavigationCaption", value);
    }

    [Category("Behavior")]
    [Description("Specifies whether context navigation is enabled for the View Variants module.")]
    public bool GenerateRelatedViewVariantsGroup
    {
        get => GetValue<bool>("GenerateRelatedViewVariantsGroup");
        set => SetValue("GenerateRelatedViewVariantsGroup", value);
    }

    /// <summary>
    /// Its "View Variants" default is registered in InitializeNodeInfo as well as in the attribute,
    /// and the two have to stay equal.
    /// </summary>
    [Localizable(true)]
    [DefaultValue("View Variants")]
    [Description("Specifies the caption for the navigation items generated by the View Variants module, when context " +
                 "navigation is enabled.")]
    public string RelatedViewVariantsGroupCaption
    {
        get => GetValue<string>("RelatedViewVariantsGroupCaption");
        set => SetValue("RelatedViewVariantsGroupCaption", value);
    }
}
