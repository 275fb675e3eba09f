/*
 * Defines Application Model node classes for file type filters and their extensions,
 * business-object class members and interface links. Each class pairs a static Create factory with
 * a static InitializeNodeInfo that registers its child lists, values and default calculators on a
 * ModelNodeInfo. Properties then read and write those registered values through GetValue and
 * SetValue under the same string key. Filters nest as a filter list holding filters, each owning
 * an extension list of extensions. Defaults for FileTypesFilter and Caption are computed on demand
 * by the logic classes, and the member list runs its logic as soon as it is constructed.
 */
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp.Utils;
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.FileAttachments.Win;
using ModelAssembly;

public class ModelFileTypeFilters : ModelNodeList<IModelFileTypeFilter>, IModelFileTypeFilters
{
    public static ModelNode Create(ModelNodeInfo nodeInfo, String nodeId)
    {
        return new ModelFileTypeFilters(nodeInfo, nodeId);
    }
    
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
	{
		// Both the "FileTypeFilter" and "Item" element names map to ModelFileTypeFilter, so a
		// child stored under either name becomes the same node type.
		nodeInfo.AddListChildInfo("FileTypeFilter", typeof(ModelFileTypeFilter), typeof(IModelFileTypeFilters));
		nodeInfo.AddListChildInfo("Item", typeof(ModelFileTypeFilter), typeof(IModelFileTypeFilters));
		nodeInfo.AddValueInfo("FileTypesFilter", typeof(string), false, true, "", "");
		// When FileTypesFilter has no stored value, this calculator supplies it, so the value
		// follows the current list contents instead of being fixed.
		nodeInfo.AddDefaultValue("FileTypesFilter", new ModelValueDefaultCalculator(GetFileTypesFilterDefaultValue), null);
	}

    /// <summary>
    /// Static adapter matching the ModelValueDefaultCalculator delegate. The cast assumes it is
    /// registered only on ModelFileTypeFilters nodes, and any other node type would throw
    /// InvalidCastException.
    /// </summary>
    public static Object GetFileTypesFilterDefaultValue(ModelNode node) {
        return ((ModelFileTypeFilters)node).GetFileTypesFilterDefaultValue();
    }
    
    private Object GetFileTypesFilterDefaultValue() {
        // Passes the whole list node to the logic class, which builds the combined filter value.
        return FileTypeFiltersLogic.Get_FileTypesFilter(this);
    }

    public ModelFileTypeFilters(ModelNodeInfo nodeInfo, String nodeId) : 
            base(nodeInfo, nodeId) {
    }
    
    [DescriptionAttribute("Specifies all file type filters declared for the current property.")]
    public String FileTypesFilter {
        get {
            // The key must match the string registered in InitializeNodeInfo exactly, or the
            // lookup misses the value and its default.
            return GetValue<String>("FileTypesFilter");
        }
    }
}

public class ModelFileTypeFilter : ModelNode, IModelFileTypeFilter
{
    public static ModelNode Create(ModelNodeInfo nodeInfo, String nodeId)
    {
        return new ModelFileTypeFilter(nodeInfo, nodeId);
    }
    
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
	{
		nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
		// Caption falls back to ModelFileTypeFilterLogic whenever no explicit caption has been set
		// on this node.
		nodeInfo.AddDefaultValue("Caption", new ModelValueDefaultCalculator(GetCaptionDefaultValue), null);
		// Registers the single child node that the Extension property fetches by the same name.
		nodeInfo.AddChildInfo("Extension", typeof(ModelFileTypeFilterExtensions), typeof(IModelFileTypeFilter), true);
	}

    /// <summary>
    /// Same adapter pattern as the list's default calculator, and it likewise relies on the node
    /// being a ModelFileTypeFilter.
    /// </summary>
    public static Object GetCaptionDefaultValue(ModelNode node) {
        return ((ModelFileTypeFilter)node).GetCaptionDefaultValue();
    }
    
    private Object GetCaptionDefaultValue() {
        return ModelFileTypeFilterLogic.Get_Caption(this);
    }

    public ModelFileTypeFilter(ModelNodeInfo nodeInfo, String nodeId) : 
            base(nodeInfo, nodeId) {
    }
    
    [DescriptionAttribute("Specifies the current file type filter’s description.")]
    [LocalizableAttribute(true)]
    public String Caption {
        get {
            return GetValue<String>("Caption");
        }
        set {
            // A stored value takes precedence over the calculated default from
            // GetCaptionDefaultValue.
            SetValue<String>("Caption", value);
        }
    }
    
    [DescriptionAttribute("Provides access to the Application Model‘s Extensions node.")]
    public IModelFileTypeFilterExtensions Extension {
        get {
            // The indexer returns the child registered as "Extension". The cast holds because that
            // child was registered with the ModelFileTypeFilterExtensions type.
            return (IModelFileTypeFilterExtensions)this["Extension"];
        }
    }
}

public class ModelFileTypeFilterExtensions : ModelNodeList<IModelFileTypeFilterExtension>, IModelFileTypeFilterExtensions
{
    public static ModelNode Create(ModelNodeInfo nodeInfo, String nodeId)
    {
        return new ModelFileTypeFilterExtensions(nodeInfo, nodeId);
    }
    
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
	{
		// As with the filter list, "FileTypeFilterExtension" and "Item" both create
		// ModelFileTypeFilterExtension nodes.
		nodeInfo.AddListChildInfo("FileTypeFilterExtension", typeof(ModelFileTypeFilterExtension), typeof(IModelFileTypeFilterExtensions));
		nodeInfo.AddListChildInfo("Item", typeof(ModelFileTypeFilterExtension), typeof(IModelFileTypeFilterExtensions));
	}

    public ModelFileTypeFilterExtensions(ModelNodeInfo nodeInfo, String nodeId) : 
            base(nodeInfo, nodeId) {
    }
}

public class ModelFileTypeFilterExtension : ModelNode, IModelFileTypeFilterExtension
{
    public static ModelNode Create(ModelNodeInfo nodeInfo, String nodeId)
    {
        return new ModelFileTypeFilterExtension(nodeInfo, nodeId);
    }
    
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
	{
		// Extension has no default calculator, so it stays empty until a value is set.
		nodeInfo.AddValueInfo("Extension", typeof(string), false, false, "", "");
	}

    public ModelFileTypeFilterExtension(ModelNodeInfo nodeInfo, String nodeId) : 
            base(nodeInfo, nodeId) {
    }
    
    [DescriptionAttribute("Specifies a file extension associated with the current file type filter.")]
    [CategoryAttribute("Data")]
    public String Extension {
        get {
            return GetValue<String>("Extension");
        }
        set {
            SetValue<String>("Extension", value);
        }
    }
}

public class ModelBOModelClassMembers : ModelNodeList<IModelMember>, IModelBOModelClassMembers
{
    public static ModelNode Create(ModelNodeInfo nodeInfo, String nodeId)
    {
        return new ModelBOModelClassMembers(nodeInfo, nodeId);
    }
    
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
	{
		nodeInfo.AddListChildInfo("Member", typeof(ModelMember), typeof(IModelBOModelClassMembers));
		nodeInfo.AddListChildInfo("Item", typeof(ModelMember), typeof(IModelBOModelClassMembers));
	}

    public ModelBOModelClassMembers(ModelNodeInfo nodeInfo, String nodeId) : 
            base(nodeInfo, nodeId) {
        // Runs after the base constructor so the logic sees a node whose info and id are already
        // assigned.
        ModelBOModelClassMembersLogic.AfterConstruction(this);
    }
}

public class ModelClassInterfaces : ModelNodeList<IModelInterfaceLink>, IModelClassInterfaces
{
    public static ModelNode Create(ModelNodeInfo nodeInfo, String nodeId)
    {
        return new ModelClassInterfaces(nodeInfo, nodeId);
    }
    
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
	{
		// "InterfaceLink" and "Item" both produce ModelInterfaceLink children.
		nodeInfo.AddListChildInfo("InterfaceLink", typeof(ModelInterfaceLink), typeof(IModelClassInterfaces));
		nodeInfo.AddListChildInfo("Item", typeof(ModelInterfaceLink), typeof(IModelClassInterfaces));
	}

    public ModelClassInterfaces(ModelNodeInfo nodeInfo, String nodeId) : 
            base(nodeInfo, nodeId) {
    }
}

public class ModelInterfaceLink : ModelNode, IModelInterfaceLink
{
    public static ModelNode Create(ModelNodeInfo nodeInfo, String nodeId)
    {
        return new ModelInterfaceLink(nodeInfo, nodeId);
    }
    
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
	{
		// nameof ties the registered key to the property name, so renaming the property keeps both
		// in step.
		nodeInfo.AddValueInfo(nameof(Interface), typeof(IModelClass), false, true, "", "");
	}

    public ModelInterfaceLink(ModelNodeInfo nodeInfo, String nodeId) : 
            base(nodeInfo, nodeId) {
    }
    
	[DescriptionAttribute("Specifies a Domain Component aggregated by the current Domain Component.")]
	[DefaultValue(null)]
	public IModelClass Interface
	{
		get
		{
			// Reads the value registered under the property's own name. There is no setter, so the
			// value comes only from the model.
			return (IModelClass)GetValue<IModelClass>(nameof(Interface));
		}
	}
}
