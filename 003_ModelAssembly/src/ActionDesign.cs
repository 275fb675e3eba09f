/*
 * Defines the action-design part of the application model as node classes: a container node with
 * four named child nodes, and three list nodes that hold actions, controllers and action
 * containers. Each class pairs a static Create factory with a static InitializeNodeInfo that
 * registers its children by element name. The property getters fetch children by those same names
 * through the node indexer, so a registered name and its getter string must stay identical.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.NodeGenerators;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.ExpressApp.Model.DomainLogics;

public class ModelActionDesign : ModelNode, IModelActionDesign, IModelActionDesignContainerMapping
{
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelActionDesign(nodeInfo, nodeId);
    }
    public static new void InitializeNodeInfo(ModelNodeInfo nodeInfo)
    {
        // Three children are declared for IModelActionDesign, while ActionToContainerMapping below
        // is declared for IModelActionDesignContainerMapping, matching the two interfaces the
        // class implements.
        nodeInfo.AddChildInfo("Actions", typeof(ModelActions), typeof(IModelActionDesign), true);
        nodeInfo.AddChildInfo("Controllers", typeof(ModelControllers), typeof(IModelActionDesign), true);
        nodeInfo.AddChildInfo("DisableReasons", typeof(ModelDisableReasons), typeof(IModelActionDesign), true);
        nodeInfo.AddChildInfo("ActionToContainerMapping", typeof(ModelActionToContainerMapping), typeof(IModelActionDesignContainerMapping), true);

    }
    public ModelActionDesign(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [DescriptionAttribute("Provides access to the Actions child node.")]
    public IModelActions Actions
    {
        // Looks the child up by its registered name and casts it to the interface; the string must
        // match the one given to AddChildInfo above.
        get { return (IModelActions)this["Actions"]; }
    }
    [DescriptionAttribute("Provides access to the Controllers child node.")]
    public IModelControllers Controllers
    {
        get { return (IModelControllers)this["Controllers"]; }
    }
    [DescriptionAttribute("Provides access to the DisableReasons child node.")]
    public IModelDisableReasons DisableReasons
    {
        get { return (IModelDisableReasons)this["DisableReasons"]; }
    }
    [DescriptionAttribute("Provides access to the Application Model‘s ActionToContainerMapping node.")]
    public IModelActionToContainerMapping ActionToContainerMapping
    {
        get { return (IModelActionToContainerMapping)this["ActionToContainerMapping"]; }
    }
}
public class ModelActions : ModelNodeList<IModelAction>, IModelActions
{
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelActions(nodeInfo, nodeId);
    }
    public static new void InitializeNodeInfo(ModelNodeInfo nodeInfo)
    {
        // Both "Action" and the generic "Item" element names map to ModelAction, so either name
        // yields the same node type.
        nodeInfo.AddListChildInfo("Action", typeof(ModelAction), typeof(IModelActions));
        nodeInfo.AddListChildInfo("Item", typeof(ModelAction), typeof(IModelActions));
    }
    public ModelActions(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId)
    {
        // ModelActionsLogic.AfterConstruction runs after the base constructor, so it receives a
        // fully constructed node; none of the other lists in this file has such a call.
        ModelActionsLogic.AfterConstruction(this);
    }
}
public class ModelControllers : ModelNodeList<IModelController>, IModelControllers
{
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelControllers(nodeInfo, nodeId);
    }
    public static new void InitializeNodeInfo(ModelNodeInfo nodeInfo)
    {
        nodeInfo.AddListChildInfo("Controller", typeof(ModelController), typeof(IModelControllers));
        // Each element name picks its own node type: a plain "Controller" or "Item" element
        // becomes ModelController, while the view and window variants get their own classes.
        nodeInfo.AddListChildInfo("ViewController", typeof(ModelViewController), typeof(IModelControllers));
        nodeInfo.AddListChildInfo("WindowController", typeof(ModelWindowController), typeof(IModelControllers));
        nodeInfo.AddListChildInfo("Item", typeof(ModelController), typeof(IModelControllers));
    }
    public ModelControllers(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
}
public class ModelActionToContainerMapping : ModelNodeList<IModelActionContainer>, IModelActionToContainerMapping
{
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelActionToContainerMapping(nodeInfo, nodeId);
    }
    public static new void InitializeNodeInfo(ModelNodeInfo nodeInfo)
    {
        nodeInfo.AddListChildInfo("ActionContainer", typeof(ModelActionContainer), typeof(IModelActionToContainerMapping));
        // As in the other lists here, "Item" is an alias that produces the same type as the
        // ActionContainer element.
        nodeInfo.AddListChildInfo("Item", typeof(ModelActionContainer), typeof(IModelActionToContainerMapping));
    }
    public ModelActionToContainerMapping(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
}
