/*
 * Registers the list node that holds saved template form states, with ModelFormState as the node
 * type for its entries. The list and its entry class each follow the
 * factory-plus-InitializeNodeInfo pattern the model framework builds nodes from.
 */
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.NodeGenerators;
using DevExpress.ExpressApp.Win.Layout;
using DevExpress.XtraLayout;
using DevExpress.ExpressApp.Win.SystemModule;

public class ModelTemplateFormStates : ModelNodeList<IModelFormState>, IModelTemplateFormStates
{
	public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
	{
		return new ModelTemplateFormStates(nodeInfo, nodeId);
	}

	public static new void InitializeNodeInfo(ModelNodeInfo nodeInfo)
	{
		nodeInfo.AddListChildInfo("FormState", typeof(ModelFormState), typeof(IModelTemplateFormStates));
		nodeInfo.AddListChildInfo("Item", typeof(ModelFormState), typeof(IModelTemplateFormStates));
	}

	public ModelTemplateFormStates(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
}

/// <summary>
/// One saved window state; the list above creates it under either element name.
/// </summary>
public class ModelFormState : ModelNode, IModelFormState
{
	public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
	{
		return new ModelFormState(nodeInfo, nodeId);
	}

	/// <summary>
	/// Adds no values or child nodes of its own, so an entry carries only what ModelNode gives it.
	/// </summary>
	public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
	{
	}

	public ModelFormState(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
}
