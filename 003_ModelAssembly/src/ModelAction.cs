/*
 * Defines the application-model node that holds one action's settings. Every setting is a named
 * value stored in the ModelNode base rather than in a field of this class. Each typed property
 * reads and writes its value through GetValue/SetValue under a string key equal to its own name.
 * InitializeNodeInfo registers each of those keys with the ModelNodeInfo, along with its type, its
 * child nodes and an optional default. A default is either a constant or a calculator delegate.
 * Each calculator is a public static method that casts the node to ModelAction and forwards to a
 * private instance method, which returns whatever ModelActionLogic computes for this node.
 */
using System.ComponentModel;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Templates;
using DevExpress.ExpressApp.Validation;
/// <summary>
/// Has no fields of its own; every property is a thin typed view over the base node's value store.
/// The interface list fixes which properties must exist here, because model consumers reach this
/// node through those interfaces.
/// </summary>
public class ModelAction : ModelNode, IModelAction, IModelNode, IModelToolTip, IModelActionValidationContexts, IModelActionMessages {
    [Description("Specifies the Action’s caption.")]
    [Localizable(true)]
    public string Caption {
        // The key "Caption" must match the name registered in InitializeNodeInfo; every getter and
        // setter below follows the same rule with its own name. Caption is the one localizable
        // string here that gets no AddDefaultValue registration.
        get { return GetValue<string>("Caption"); }
        set { SetValue<string>("Caption", value); }
    }
    [Description("Specifies the caption for a Parametrized Action’s button.")]
    [Localizable(true)]
    public string ShortCaption {
        // When nothing is stored, the value comes from GetShortCaptionDefaultValue, registered in
        // InitializeNodeInfo.
        get { return GetValue<string>("ShortCaption"); }
        set { SetValue<string>("ShortCaption", value); }
    }
    [Description("Specifies the default text that is displayed in the Parametrized Action’s control.")]
    [Localizable(true)]
    public string NullValuePrompt {
        get { return GetValue<string>("NullValuePrompt"); }
        set { SetValue<string>("NullValuePrompt", value); }
    }
    [Category("Appearance")]
    [Editor(@"DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", @"System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [Description("Specifies the name of the image that is displayed on the current action’s control.")]
    public string ImageName {
        // The two Editor strings are assembly-qualified type names. They are resolved only by a
        // designer that honours EditorAttribute and do not affect what GetValue returns.
        get { return GetValue<string>("ImageName"); }
        set { SetValue<string>("ImageName", value); }
    }
    [Category("Behavior")]
    [Description("Specifies a context for enabling the Action.")]
    public SelectionDependencyType SelectionDependencyType {
        get { return GetValue<SelectionDependencyType>("SelectionDependencyType"); }
        set { SetValue<SelectionDependencyType>("SelectionDependencyType", value); }
    }
    [Category("Appearance")]
    [Description("Indicates the current Action category.")]
    public string Category {
        get { return GetValue<string>("Category"); }
        set { SetValue<string>("Category", value); }
    }
    [Description("Specifies the message displayed when an end-user executes the current Action.")]
    [Localizable(true)]
    public string ConfirmationMessage {
        get { return GetValue<string>("ConfirmationMessage"); }
        set { SetValue<string>("ConfirmationMessage", value); }
    }
    [Description("Defines the keyboard shortcut used to execute the current Action. Has effect in WinForms applications only.")]
    public string Shortcut {
        get { return GetValue<string>("Shortcut"); }
        set { SetValue<string>("Shortcut", value); }
    }
    [Category("Behavior")]
    [Description("Indicates the type of the View for which the Action is activated.")]
    public ViewType TargetViewType {
        // The TargetViewType, TargetViewNesting, TargetObjectType, TargetViewId and
        // TargetObjectsCriteria properties each get their default from the matching
        // ModelActionLogic getter through the calculator pairs below.
        get { return GetValue<ViewType>("TargetViewType"); }
        set { SetValue<ViewType>("TargetViewType", value); }
    }
    [Category("Behavior")]
    [Description("Indicates the type of the View for which the Action is activated.")]
    public Nesting TargetViewNesting {
        get { return GetValue<Nesting>("TargetViewNesting"); }
        set { SetValue<Nesting>("TargetViewNesting", value); }
    }
    [Category("Behavior")]
    [Description("Indicates the type of objects for which the current Action is available.")]
    public string TargetObjectType {
        get { return GetValue<string>("TargetObjectType"); }
        set { SetValue<string>("TargetObjectType", value); }
    }
    [Category("Behavior")]
    [Description("Specifies the identifier of the View for which the Action is activated, or a semicolon-separated list of identifiers if the Action targets multiple Views.")]
    public string TargetViewId {
        // The value is stored as one string, so a multi-view target is held as a single
        // semicolon-separated text, such as two view ids joined by ';'. Nothing in this class
        // splits it.
        get { return GetValue<string>("TargetViewId"); }
        set { SetValue<string>("TargetViewId", value); }
    }
    [Category("Behavior")]
    [Editor(@"DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", @"System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [Description(@"Specifies the criteria that must be satisfied by the selected object(s) to make the current Action enabled.")]
    public string TargetObjectsCriteria {
        // The criteria are kept as plain text here. Nothing in this class parses or checks them;
        // the CriteriaModelEditorControl named in the Editor attribute is only the design-time
        // editor.
        get { return GetValue<string>("TargetObjectsCriteria"); }
        set { SetValue<string>("TargetObjectsCriteria", value); }
    }
    [Category("Behavior")]
    [Description(@"Specifies whether all the currently selected objects must satisfy the IModelAction.TargetObjectsCriteria criteria to make the Action enabled.")]
    public TargetObjectsCriteriaMode TargetObjectsCriteriaMode {
        get { return GetValue<TargetObjectsCriteriaMode>("TargetObjectsCriteriaMode"); }
        set { SetValue<TargetObjectsCriteriaMode>("TargetObjectsCriteriaMode", value); }
    }
    [Category("Appearance")]
    [DefaultValue(ActionItemPaintStyle.Default)]
    [Description("Specifies the Action‘s paint style.")]
    public ActionItemPaintStyle PaintStyle {
        // The DefaultValue attribute is metadata only. The value actually returned when nothing is
        // stored comes from the GetPaintStyleDefaultValue calculator, so the attribute and
        // ModelActionLogic.Get_PaintStyle can disagree.
        get { return GetValue<ActionItemPaintStyle>("PaintStyle"); }
        set { SetValue<ActionItemPaintStyle>("PaintStyle", value); }
    }
    [Category("Behavior")]
    [Description("Specifies whether the current Action is accessible via the Quick Access Toolbar (this toolbar is available when the Ribbon UI is used in Windows Forms application).")]
    public bool QuickAccess {
        get { return GetValue<bool>("QuickAccess"); }
        set { SetValue<bool>("QuickAccess", value); }
    }
    [Category("Behavior")]
    [Description("Specifies whether to execute the Action when clicking it, or show its drop-down with items.")]
    public bool ShowItemsOnClick {
        get { return GetValue<bool>("ShowItemsOnClick"); }
        set { SetValue<bool>("ShowItemsOnClick", value); }
    }
    [DefaultValue("{0}")]
    [Description("Specifies the format for a SingleChoiceAction caption.")]
    public string CaptionFormat {
        // Both the DefaultValue attribute and the constant registered in InitializeNodeInfo are
        // "{0}", and they should be changed together. Used as a composite format string, "{0}"
        // passes the first argument through unchanged; for example, string.Format("{0}", "Save")
        // gives "Save".
        get { return GetValue<string>("CaptionFormat"); }
        set { SetValue<string>("CaptionFormat", value); }
    }
    [Category("Behavior")]
    [Description("Specifies the Choice Action Item that is executed when an end-user clicks the Choice Action.")]
    public DefaultItemMode DefaultItemMode {
        get { return GetValue<DefaultItemMode>("DefaultItemMode"); }
        set { SetValue<DefaultItemMode>("DefaultItemMode", value); }
    }
    [Category("Appearance")]
    [Description("Specifies the type of the image that is displayed by the current Action’s control.")]
    public ImageMode ImageMode {
        get { return GetValue<ImageMode>("ImageMode"); }
        set { SetValue<ImageMode>("ImageMode", value); }
    }
    [Description("Provides access to the child DisableReasons node.")]
    public IModelDisableReasons DisableReasons { get { return (IModelDisableReasons)this["DisableReasons"]; } }
    [Category("Data")]
    [Description("Indicates the Controller in which the current Action is contained.")]
    public IModelController Controller { get { return GetValue<IModelController>("Controller"); } }
    [Description("Provides acess to the child ChoiceActionItems node.")]
    public IModelChoiceActionItems ChoiceActionItems { get { return (IModelChoiceActionItems)this["ChoiceActionItems"]; } }
    [Editor("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [DefaultValue("")]
    [Localizable(true)]
    [Description("Specifies the tooltip text.")]
    public string ToolTip {
        // The DefaultValue attribute says "", but the node's own default is whatever
        // GetToolTipDefaultValue returns.
        get { return GetValue<string>("ToolTip"); }
        set { SetValue<string>("ToolTip", value); }
    }
    [Description("Specifies validation context IDs separated by a semicolon.")]
    [TypeConverter("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [Category("Behavior")]
    public string ValidationContexts {
        // Semicolon-separated context ids are held as one string. The TypeConverter attribute and
        // the converter name passed to AddValueInfo must name the same type.
        get { return GetValue<string>("ValidationContexts"); }
        set { SetValue<string>("ValidationContexts", value); }
    }
    [Category("Belbeno Framework")]
    public string ExecuteCompletedMessage {
        // Neither this message nor ExecuteCompletedMessageDuration registers a default, so reading
        // them before anything is stored relies on how GetValue handles an unregistered default.
        get { return GetValue<string>("ExecuteCompletedMessage"); }
        set { SetValue<string>("ExecuteCompletedMessage", value); }
    }
    [Category("Belbeno Framework")]
    [DefaultValue(InformationType.Success)]
    public InformationType ExecuteCompletedMessageInformationType {
        // Success appears both in the attribute and in the AddDefaultValue call. Only the
        // registration affects what the node returns.
        get { return GetValue<InformationType>("ExecuteCompletedMessageInformationType"); }
        set { SetValue<InformationType>("ExecuteCompletedMessageInformationType", value); }
    }
    [Category("Belbeno Framework")]
    [DefaultValue(WinMessageType.Flyout)]
    public WinMessageType ExecuteCompletedMessageWinMessageType {
        // Flyout is set in both places, like the information type above, and the two should be
        // kept equal.
        get { return GetValue<WinMessageType>("ExecuteCompletedMessageWinMessageType"); }
        set { SetValue<WinMessageType>("ExecuteCompletedMessageWinMessageType", value); }
    }
    [Category("Belbeno Framework")]
    public int ExecuteCompletedMessageDuration {
        get { return GetValue<int>("ExecuteCompletedMessageDuration"); }
        set { SetValue<int>("ExecuteCompletedMessageDuration", value); }
    }
    /// <summary>
    /// Factory whose signature fits a node-creation delegate. It only calls the constructor, so all
    /// setup of values comes from the ModelNodeInfo passed in.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelAction(nodeInfo, nodeId);
    }
    /// <summary>
    /// Declares the node's schema once per ModelNodeInfo. The third AddValueInfo argument is true
    /// for exactly the properties marked Localizable(true): Caption, ShortCaption, NullValuePrompt,
    /// ConfirmationMessage and ToolTip. Adding a localizable property means setting both in step.
    /// Every name string here must equal the key used by the matching property.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        nodeInfo.AddValueInfo("ShortCaption", typeof(string), true, false, "", "");
        // Registers a calculator delegate rather than a constant, so the default is computed per
        // node on demand through the static/instance pair further down.
        nodeInfo.AddDefaultValue("ShortCaption", new ModelValueDefaultCalculator(GetShortCaptionDefaultValue), (string)null);
        nodeInfo.AddValueInfo("NullValuePrompt", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("NullValuePrompt", new ModelValueDefaultCalculator(GetNullValuePromptDefaultValue), (string)null);
        nodeInfo.AddValueInfo("ImageName", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageName", new ModelValueDefaultCalculator(GetImageNameDefaultValue), (string)null);
        nodeInfo.AddValueInfo("SelectionDependencyType", typeof(SelectionDependencyType), false, false, "", "");
        nodeInfo.AddDefaultValue("SelectionDependencyType", new ModelValueDefaultCalculator(GetSelectionDependencyTypeDefaultValue), (string)null);
        nodeInfo.AddValueInfo("Category", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("Category", new ModelValueDefaultCalculator(GetCategoryDefaultValue), (string)null);
        nodeInfo.AddValueInfo("ConfirmationMessage", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("ConfirmationMessage", new ModelValueDefaultCalculator(GetConfirmationMessageDefaultValue), (string)null);
        nodeInfo.AddValueInfo("Shortcut", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("Shortcut", new ModelValueDefaultCalculator(GetShortcutDefaultValue), (string)null);
        nodeInfo.AddValueInfo("TargetViewType", typeof(ViewType), false, false, "", "");
        nodeInfo.AddDefaultValue("TargetViewType", new ModelValueDefaultCalculator(GetTargetViewTypeDefaultValue), (string)null);
        nodeInfo.AddValueInfo("TargetViewNesting", typeof(Nesting), false, false, "", "");
        nodeInfo.AddDefaultValue("TargetViewNesting", new ModelValueDefaultCalculator(GetTargetViewNestingDefaultValue), (string)null);
        nodeInfo.AddValueInfo("TargetObjectType", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("TargetObjectType", new ModelValueDefaultCalculator(GetTargetObjectTypeDefaultValue), (string)null);
        nodeInfo.AddValueInfo("TargetViewId", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("TargetViewId", new ModelValueDefaultCalculator(GetTargetViewIdDefaultValue), (string)null);
        nodeInfo.AddValueInfo("TargetObjectsCriteria", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("TargetObjectsCriteria", new ModelValueDefaultCalculator(GetTargetObjectsCriteriaDefaultValue), (string)null);
        nodeInfo.AddValueInfo("TargetObjectsCriteriaMode", typeof(TargetObjectsCriteriaMode), false, false, "", "");
        nodeInfo.AddDefaultValue("TargetObjectsCriteriaMode", new ModelValueDefaultCalculator(GetTargetObjectsCriteriaModeDefaultValue), (string)null);
        nodeInfo.AddValueInfo("PaintStyle", typeof(ActionItemPaintStyle), false, false, "", "");
        nodeInfo.AddDefaultValue("PaintStyle", new ModelValueDefaultCalculator(GetPaintStyleDefaultValue), (string)null);
        nodeInfo.AddValueInfo("QuickAccess", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("QuickAccess", new ModelValueDefaultCalculator(GetQuickAccessDefaultValue), (string)null);
        nodeInfo.AddValueInfo("ShowItemsOnClick", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("ShowItemsOnClick", new ModelValueDefaultCalculator(GetShowItemsOnClickDefaultValue), (string)null);
        nodeInfo.AddValueInfo("CaptionFormat", typeof(string), false, false, "", "");
        // A constant default, unlike the calculator defaults around it. It agrees with the
        // DefaultValue("{0}") attribute on CaptionFormat.
        nodeInfo.AddDefaultValue("CaptionFormat", (object)"{0}");
        nodeInfo.AddValueInfo("DefaultItemMode", typeof(DefaultItemMode), false, false, "", "");
        nodeInfo.AddDefaultValue("DefaultItemMode", new ModelValueDefaultCalculator(GetDefaultItemModeDefaultValue), (string)null);
        nodeInfo.AddValueInfo("ImageMode", typeof(ImageMode), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageMode", new ModelValueDefaultCalculator(GetImageModeDefaultValue), (string)null);
        // Child node rather than a value. Its type ModelDisableReasons must satisfy the cast done
        // in the DisableReasons getter.
        nodeInfo.AddChildInfo("DisableReasons", typeof(ModelDisableReasons), typeof(IModelAction), true);
        // The only value registered with the fourth argument true and a non-empty path. This
        // matches Controller being a reference to another node rather than plain data.
        nodeInfo.AddValueInfo("Controller", typeof(IModelController), false, true, "Application.ActionDesign.Controllers", "");
        // The calculator is wrapped in a ModelValuePersistentPathCalculator, so the Controller
        // default goes through that wrapper instead of being used directly as the other
        // calculators are.
        nodeInfo.AddDefaultValue("Controller", new ModelValuePersistentPathCalculator(new ModelValueDefaultCalculator(GetControllerDefaultValue)));
        nodeInfo.AddChildInfo("ChoiceActionItems", typeof(ModelChoiceActionItems), typeof(IModelAction), false);
        nodeInfo.AddValueInfo("ToolTip", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("ToolTip", new ModelValueDefaultCalculator(GetToolTipDefaultValue), (string)null);
        // The last argument repeats the TypeConverter attribute's type name on ValidationContexts.
        // No default is registered for this value.
        nodeInfo.AddValueInfo("ValidationContexts", typeof(string), false, false, "", "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        // The four ExecuteCompletedMessage values are registered with empty path and converter.
        // Only InformationType and WinMessageType get constant defaults; the message text and the
        // duration get none.
        nodeInfo.AddValueInfo("ExecuteCompletedMessage", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("ExecuteCompletedMessageInformationType", typeof(InformationType), false, false, "", "");
        // Must stay equal to the DefaultValue(InformationType.Success) attribute so designers and
        // the model report the same default.
        nodeInfo.AddDefaultValue("ExecuteCompletedMessageInformationType", InformationType.Success);
        nodeInfo.AddValueInfo("ExecuteCompletedMessageWinMessageType", typeof(WinMessageType), false, false, "", "");
        nodeInfo.AddDefaultValue("ExecuteCompletedMessageWinMessageType", WinMessageType.Flyout);
        // The duration is an int with no registered default and no range check in this class. A
        // negative or zero value is stored as given.
        nodeInfo.AddValueInfo("ExecuteCompletedMessageDuration", typeof(int), false, false, "", "");
    }
    /// <summary>
    /// Static entry point used as the ModelValueDefaultCalculator delegate. The cast throws
    /// InvalidCastException if the framework passes a node that is not a ModelAction. Every
    /// Get...DefaultValue pair below follows this same static-cast-then-instance shape.
    /// </summary>
    public static object GetShortCaptionDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetShortCaptionDefaultValue();
    }
    /// <summary>
    /// Passes this node to ModelActionLogic. The default is therefore computed from the node's
    /// current state each time it is requested, not stored.
    /// </summary>
    private object GetShortCaptionDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_ShortCaption(this);
    }
    /// <summary>
    /// Calculator entry for NullValuePrompt, the default placeholder text for a parametrized
    /// action.
    /// </summary>
    public static object GetNullValuePromptDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetNullValuePromptDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_NullValuePrompt with this node.
    /// </summary>
    private object GetNullValuePromptDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_NullValuePrompt(this);
    }
    /// <summary>
    /// Calculator entry for ImageName.
    /// </summary>
    public static object GetImageNameDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetImageNameDefaultValue();
    }
    /// <summary>
    /// The image name default is decided entirely by ModelActionLogic.Get_ImageName.
    /// </summary>
    private object GetImageNameDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_ImageName(this);
    }
    /// <summary>
    /// Calculator entry for SelectionDependencyType.
    /// </summary>
    public static object GetSelectionDependencyTypeDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetSelectionDependencyTypeDefaultValue();
    }
    /// <summary>
    /// Returns the result boxed as object; the SelectionDependencyType getter reads it back through
    /// GetValue&lt;SelectionDependencyType&gt;.
    /// </summary>
    private object GetSelectionDependencyTypeDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_SelectionDependencyType(this);
    }
    /// <summary>
    /// Calculator entry for Category.
    /// </summary>
    public static object GetCategoryDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetCategoryDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_Category.
    /// </summary>
    private object GetCategoryDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_Category(this);
    }
    /// <summary>
    /// Calculator entry for ConfirmationMessage.
    /// </summary>
    public static object GetConfirmationMessageDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetConfirmationMessageDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_ConfirmationMessage.
    /// </summary>
    private object GetConfirmationMessageDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_ConfirmationMessage(this);
    }
    /// <summary>
    /// Calculator entry for Shortcut.
    /// </summary>
    public static object GetShortcutDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetShortcutDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_Shortcut.
    /// </summary>
    private object GetShortcutDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_Shortcut(this);
    }
    /// <summary>
    /// Calculator entry for TargetViewType.
    /// </summary>
    public static object GetTargetViewTypeDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetTargetViewTypeDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_TargetViewType.
    /// </summary>
    private object GetTargetViewTypeDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_TargetViewType(this);
    }
    /// <summary>
    /// Calculator entry for TargetViewNesting.
    /// </summary>
    public static object GetTargetViewNestingDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetTargetViewNestingDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_TargetViewNesting.
    /// </summary>
    private object GetTargetViewNestingDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_TargetViewNesting(this);
    }
    /// <summary>
    /// Calculator entry for TargetObjectType.
    /// </summary>
    public static object GetTargetObjectTypeDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetTargetObjectTypeDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_TargetObjectType.
    /// </summary>
    private object GetTargetObjectTypeDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_TargetObjectType(this);
    }
    /// <summary>
    /// Calculator entry for TargetViewId.
    /// </summary>
    public static object GetTargetViewIdDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetTargetViewIdDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_TargetViewId.
    /// </summary>
    private object GetTargetViewIdDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_TargetViewId(this);
    }
    /// <summary>
    /// Calculator entry for TargetObjectsCriteria.
    /// </summary>
    public static object GetTargetObjectsCriteriaDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetTargetObjectsCriteriaDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_TargetObjectsCriteria.
    /// </summary>
    private object GetTargetObjectsCriteriaDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_TargetObjectsCriteria(this);
    }
    /// <summary>
    /// Calculator entry for TargetObjectsCriteriaMode.
    /// </summary>
    public static object GetTargetObjectsCriteriaModeDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetTargetObjectsCriteriaModeDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_TargetObjectsCriteriaMode.
    /// </summary>
    private object GetTargetObjectsCriteriaModeDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_TargetObjectsCriteriaMode(this);
    }
    /// <summary>
    /// Calculator entry for PaintStyle. It takes effect instead of the property's DefaultValue
    /// attribute.
    /// </summary>
    public static object GetPaintStyleDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetPaintStyleDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_PaintStyle.
    /// </summary>
    private object GetPaintStyleDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_PaintStyle(this);
    }
    /// <summary>
    /// Calculator entry for QuickAccess.
    /// </summary>
    public static object GetQuickAccessDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetQuickAccessDefaultValue();
    }
    /// <summary>
    /// The boxed bool returned here is unboxed by GetValue&lt;bool&gt; in the QuickAccess getter.
    /// </summary>
    private object GetQuickAccessDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_QuickAccess(this);
    }
    /// <summary>
    /// Calculator entry for ShowItemsOnClick.
    /// </summary>
    public static object GetShowItemsOnClickDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetShowItemsOnClickDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_ShowItemsOnClick.
    /// </summary>
    private object GetShowItemsOnClickDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_ShowItemsOnClick(this);
    }
    /// <summary>
    /// Calculator entry for DefaultItemMode.
    /// </summary>
    public static object GetDefaultItemModeDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetDefaultItemModeDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_DefaultItemMode.
    /// </summary>
    private object GetDefaultItemModeDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_DefaultItemMode(this);
    }
    /// <summary>
    /// Calculator entry for ImageMode.
    /// </summary>
    public static object GetImageModeDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetImageModeDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_ImageMode.
    /// </summary>
    private object GetImageModeDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_ImageMode(this);
    }
    /// <summary>
    /// Calculator entry for Controller. It is registered wrapped in
    /// ModelValuePersistentPathCalculator, not passed directly as the others are.
    /// </summary>
    public static object GetControllerDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetControllerDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_Controller, which returns the controller node used when
    /// Controller has no stored value.
    /// </summary>
    private object GetControllerDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_Controller(this);
    }
    /// <summary>
    /// Calculator entry for ToolTip.
    /// </summary>
    public static object GetToolTipDefaultValue(ModelNode node) {
        return ((ModelAction)node).GetToolTipDefaultValue();
    }
    /// <summary>
    /// Delegates to ModelActionLogic.Get_ToolTip.
    /// </summary>
    private object GetToolTipDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelActionLogic.Get_ToolTip(this);
    }
    /// <summary>
    /// Adds no state of its own; node info and id go straight to ModelNode, which owns all stored
    /// values.
    /// </summary>
    public ModelAction(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
}
