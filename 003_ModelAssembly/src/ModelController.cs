/*
 * Model-tree nodes describing controllers. ModelController, ModelViewController and
 * ModelWindowController each register a Name, a BaseController reference and an Actions child
 * list, and ModelControllerActions is that list of ModelActionLink entries. The view and window
 * variants add target values on top of these. Every value except Name gets a calculated default,
 * from a static calculator that casts the node to its own class and delegates to
 * ModelControllerLogic, ModelViewControllerLogic or ModelWindowControllerLogic. All properties are
 * getter-only, matching the fourth AddValueInfo argument, which is true for each value registered
 * in this file.
 */
using System.ComponentModel;

using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Win.Core.ModelEditor;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.Persistent.Base;

/// <summary>
/// Base controller node with only Name, BaseController and Actions. Each of the view and window
/// classes derives directly from ModelNode, so they repeat these registrations instead of
/// inheriting them.
/// </summary>
public class ModelController : ModelNode, IModelController{
	public ModelController(ModelNodeInfo nodeInfo, string nodeId)
		: base(nodeInfo, nodeId){
	}
	public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId){
		return new ModelController(nodeInfo, nodeId);
	}
	public new static void InitializeNodeInfo(ModelNodeInfo nodeInfo){
		// Name is registered without a default, unlike every other value in this file.
		nodeInfo.AddValueInfo("Name", typeof(string), false, true, "", "");
        // BaseController is typed as a reference to another IModelController node, and the model
        // path Application.ActionDesign.Controllers is passed alongside that reference type.
        nodeInfo.AddValueInfo("BaseController", typeof(IModelController), false, true, "Application.ActionDesign.Controllers", "");
        // The ordinary calculator is wrapped in ModelValuePersistentPathCalculator, so this
        // reference default goes through a path-based calculator instead of being handed over
        // directly like the other defaults.
        nodeInfo.AddDefaultValue("BaseController", new ModelValuePersistentPathCalculator(new ModelValueDefaultCalculator(GetBaseControllerDefaultValue)));
        // Actions is registered under IModelController rather than the concrete class; the same
        // registration appears in all three controller classes.
        nodeInfo.AddChildInfo("Actions", typeof(ModelControllerActions), typeof(IModelController), true);
	}
	/// <summary>
	/// The cast requires a ModelController. The view and window classes register their own
	/// calculators for the same value name, each casting to its own class.
	/// </summary>
	public static object GetBaseControllerDefaultValue(ModelNode node){
		return ((ModelController)node).GetBaseControllerDefaultValue();
	}
	private object GetBaseControllerDefaultValue(){
		return ModelControllerLogic.Get_BaseController(this);
	}
	[DescriptionAttribute("Indicates the Controller type name.")]
	[CategoryAttribute("Data")]
    public string Name{
		get { return GetValue<string>("Name"); }
	}
	[DescriptionAttribute("Specifies the Controller from which the current Controller is inherited.")]
	[CategoryAttribute("Data")]
    public IModelController BaseController{
		// There is no setter, so BaseController is exposed only as the stored or computed
		// reference.
		get { return GetValue<IModelController>("BaseController"); }
	}
	[DescriptionAttribute("Specifies Actions declared in the current Controller.")]
    public IModelControllerActions Actions{
		get { return (IModelControllerActions)this["Actions"]; }
	}
}
/// <summary>
/// List node for a controller's Actions. Its entries are ModelActionLink nodes.
/// </summary>
public class ModelControllerActions : ModelNodeList<IModelActionLink>, IModelControllerActions{
	public ModelControllerActions(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId){
	}
	public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId){
		return new ModelControllerActions(nodeInfo, nodeId);
	}
	public new static void InitializeNodeInfo(ModelNodeInfo nodeInfo){
        // Both the ActionLink and Item element names produce ModelActionLink entries, so either
        // name loads into this list.
        nodeInfo.AddListChildInfo("ActionLink", typeof(ModelActionLink), typeof(IModelControllerActions));
        nodeInfo.AddListChildInfo("Item", typeof(ModelActionLink), typeof(IModelControllerActions));
	}
}
/// <summary>
/// View-scoped controller node. It adds four target values (view type, nesting, object type and
/// view id) to the Name, BaseController and Actions registrations repeated from ModelController.
/// </summary>
public class ModelViewController : ModelNode, IModelViewController{
	public ModelViewController(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId){
	}
	public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId){
		return new ModelViewController(nodeInfo, nodeId);
	}
	public new static void InitializeNodeInfo(ModelNodeInfo nodeInfo){
        // Every target value is registered read-only and paired with a calculated default from
        // ModelViewControllerLogic.
        nodeInfo.AddValueInfo("TargetViewType", typeof(ViewType), false, true, "", "");
        nodeInfo.AddDefaultValue("TargetViewType", new ModelValueDefaultCalculator(GetTargetViewTypeDefaultValue), null);
        nodeInfo.AddValueInfo("TargetViewNesting", typeof(Nesting), false, true, "", "");
        nodeInfo.AddDefaultValue("TargetViewNesting", new ModelValueDefaultCalculator(GetTargetViewNestingDefaultValue), null);
        nodeInfo.AddValueInfo("TargetObjectType", typeof(string), false, true, "", "");
        nodeInfo.AddDefaultValue("TargetObjectType", new ModelValueDefaultCalculator(GetTargetObjectTypeDefaultValue), null);
        // TargetViewId is held as one string, so several view ids are not split into separate
        // values on this node.
        nodeInfo.AddValueInfo("TargetViewId", typeof(string), false, true, "", "");
        nodeInfo.AddDefaultValue("TargetViewId", new ModelValueDefaultCalculator(GetTargetViewIdDefaultValue), null);
        nodeInfo.AddValueInfo("Name", typeof(string), false, true, "", "");
        nodeInfo.AddValueInfo("BaseController", typeof(IModelController), false, true, "Application.ActionDesign.Controllers", "");
        // This uses the same wrapped calculator as ModelController, but points at this class's own
        // GetBaseControllerDefaultValue so that the cast matches.
        nodeInfo.AddDefaultValue("BaseController", new ModelValuePersistentPathCalculator(new ModelValueDefaultCalculator(GetBaseControllerDefaultValue)));
        nodeInfo.AddChildInfo("Actions", typeof(ModelControllerActions), typeof(IModelController), true);
	}
	/// <summary>
	/// Each target default follows one pattern: a public static method takes ModelNode and casts it
	/// to ModelViewController, then a private instance method forwards this node to
	/// ModelViewControllerLogic. A calculator attached to another node class would fail at the
	/// cast.
	/// </summary>
	public new static object GetTargetViewTypeDefaultValue(ModelNode node){
		return ((ModelViewController)node).GetTargetViewTypeDefaultValue();
	}
	private object GetTargetViewTypeDefaultValue(){
		return ModelViewControllerLogic.Get_TargetViewType(this);
	}
	public new static object GetTargetViewNestingDefaultValue(ModelNode node){
		return ((ModelViewController)node).GetTargetViewNestingDefaultValue();
	}
	private object GetTargetViewNestingDefaultValue(){
		return ModelViewControllerLogic.Get_TargetViewNesting(this);
	}
	public new static object GetTargetObjectTypeDefaultValue(ModelNode node){
		return ((ModelViewController)node).GetTargetObjectTypeDefaultValue();
	}
	private object GetTargetObjectTypeDefaultValue(){
		return ModelViewControllerLogic.Get_TargetObjectType(this);
	}
	public new static object GetTargetViewIdDefaultValue(ModelNode node){
		return ((ModelViewController)node).GetTargetViewIdDefaultValue();
	}
	private object GetTargetViewIdDefaultValue(){
		return ModelViewControllerLogic.Get_TargetViewId(this);
	}
	public static object GetBaseControllerDefaultValue(ModelNode node){
		return ((ModelViewController)node).GetBaseControllerDefaultValue();
	}
	private object GetBaseControllerDefaultValue(){
		// All three controller classes pass themselves to the same
		// ModelControllerLogic.Get_BaseController.
		return ModelControllerLogic.Get_BaseController(this);
	}
	[DescriptionAttribute("Indicates the type of View for which the Controller is activated.")]
	[CategoryAttribute("Behavior")]
    public ViewType TargetViewType{
		// GetValue<ViewType> expects the stored or computed value to be a ViewType, the type
		// registered for TargetViewType.
		get { return GetValue<ViewType>("TargetViewType"); }
	}
	[DescriptionAttribute("Indicates the type of View for which the Controller is activated.")]
	[CategoryAttribute("Behavior")]
    public Nesting TargetViewNesting{
		get { return GetValue<Nesting>("TargetViewNesting"); }
	}
	[DescriptionAttribute("Indicates the type of objects for which the Controller is activated.")]
	[CategoryAttribute("Behavior")]
    public string TargetObjectType{
		get { return GetValue<string>("TargetObjectType"); }
	}
	[DescriptionAttribute("Gets the identifier of the View for which the View Controller is activated, or a semicolon-separated list of identifiers if a View Controller targets multiple Views.")]
   [CategoryAttribute("Behavior")]
    public string TargetViewId{
		get { return GetValue<string>("TargetViewId"); }
	}
	[DescriptionAttribute("Indicates the Controller type name.")]
	[CategoryAttribute("Data")]
    public string Name{
		get { return GetValue<string>("Name"); }
	}
	[DescriptionAttribute("Specifies the Controller from which the current Controller is inherited.")]
	[CategoryAttribute("Data")]
    public IModelController BaseController{
		get { return GetValue<IModelController>("BaseController"); }
	}
	[DescriptionAttribute("Specifies Actions declared in the current Controller.")]
    public IModelControllerActions Actions{
		get { return (IModelControllerActions)this["Actions"]; }
	}
}
/// <summary>
/// Window-scoped controller node: one extra value, TargetWindowType, plus the shared Name,
/// BaseController and Actions registrations.
/// </summary>
public class ModelWindowController : ModelNode, IModelWindowController{
	public ModelWindowController(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId){
	}
	public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId){
		return new ModelWindowController(nodeInfo, nodeId);
	}
	public new static void InitializeNodeInfo(ModelNodeInfo nodeInfo){
        nodeInfo.AddValueInfo("TargetWindowType", typeof(WindowType), false, true, "", "");
        // The default comes from ModelWindowControllerLogic, not from the view logic used by
        // ModelViewController.
        nodeInfo.AddDefaultValue("TargetWindowType", new ModelValueDefaultCalculator(GetTargetWindowTypeDefaultValue), null);
        nodeInfo.AddValueInfo("Name", typeof(string), false, true, "", "");
        nodeInfo.AddValueInfo("BaseController", typeof(IModelController), false, true, "Application.ActionDesign.Controllers", "");
        nodeInfo.AddDefaultValue("BaseController", new ModelValuePersistentPathCalculator(new ModelValueDefaultCalculator(GetBaseControllerDefaultValue)));
        nodeInfo.AddChildInfo("Actions", typeof(ModelControllerActions), typeof(IModelController), true);

    }
	public new static object GetTargetWindowTypeDefaultValue(ModelNode node){
		return ((ModelWindowController)node).GetTargetWindowTypeDefaultValue();
	}
	private object GetTargetWindowTypeDefaultValue(){
		return ModelWindowControllerLogic.Get_TargetWindowType(this);
	}
	public static object GetBaseControllerDefaultValue(ModelNode node){
		return ((ModelWindowController)node).GetBaseControllerDefaultValue();
	}
	private object GetBaseControllerDefaultValue(){
		return ModelControllerLogic.Get_BaseController(this);
	}
	[DescriptionAttribute("Indicates the type of the Window for which the current Controller is activated.")]
	[CategoryAttribute("Behavior")]
    public WindowType TargetWindowType{
		// Read-only like every property in this file; the value is the WindowType enum registered
		// above.
		get { return GetValue<WindowType>("TargetWindowType"); }
	}
	[DescriptionAttribute("Indicates the Controller type name.")]
	[CategoryAttribute("Data")]
    public string Name{
		get { return GetValue<string>("Name"); }
	}
	[DescriptionAttribute("Specifies the Controller from which the current Controller is inherited.")]
	[CategoryAttribute("Data")]
    public IModelController BaseController{
		get { return GetValue<IModelController>("BaseController"); }
	}
	[DescriptionAttribute("Specifies Actions declared in the current Controller.")]
    public IModelControllerActions Actions{
		get { return (IModelControllerActions)this["Actions"]; }
	}
}
