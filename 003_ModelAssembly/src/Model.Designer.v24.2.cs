/*
 * Defines XAF application-model node classes: two nodes that hold error-message templates for
 * validation rules, and one list node of creatable items. Each class pairs a static Create factory
 * with a static InitializeNodeInfo that registers the node's values by name before any instance is
 * read. Some defaults are fixed strings. Others are calculators that read the shared templates
 * under the root's Validation.ErrorMessageTemplates, so a node left unedited reflects the
 * application-wide text. The properties read and write through GetValue and SetValue using the
 * same name strings that InitializeNodeInfo registers, so a renamed key must be changed in both
 * places.
 */
using DevExpress.Persistent.Base;
using System.ComponentModel;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.ExpressApp.Utils;
using DevExpress.ExpressApp.Validation;

/// <summary>
/// Holds the message templates for the user-name format rule: two templates of its own, plus four
/// that default to the shared RuleBase and RuleCollectionProperty templates.
/// </summary>
public class ModelMessageTemplateRuleUserNameFormatIsCorrect : ModelNode, IModelMessageTemplateRuleUserNameFormatIsCorrect {
    
    /// <summary>
    /// Factory handed to the model so it can build this node type for a given node info and id; it
    /// adds no state beyond the base constructor.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelMessageTemplateRuleUserNameFormatIsCorrect(nodeInfo, nodeId);
    }
    
    /// <summary>
    /// Registers all six string values; every key here must match a property's GetValue/SetValue
    /// key exactly, or the property reads a value with no registered default.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // The first two templates get literal defaults, and the remaining four get calculator
        // delegates that resolve their text when the value is read.
        nodeInfo.AddValueInfo("MessageTemplateUserNameDoesNotMatchTheCurrentTenant", typeof(string), true, 
                false, "", "");
        // The split literal concatenates to the same text as the DefaultValueAttribute on
        // MessageTemplateUserNameDoesNotMatchTheCurrentTenant, so an edit to one needs the same
        // edit to the other; its {0} is a positional format slot for the expected user-name
        // pattern.
        nodeInfo.AddDefaultValue("MessageTemplateUserNameDoesNotMatchTheCurrentTenant", "The username does not" +
                " match the current tenant. The username must follow the following format: \'{0}\'.");
        nodeInfo.AddValueInfo("MessageTemplateUserNameCannotIncludeTenantName", typeof(string), true, false, "", 
                "");
        nodeInfo.AddDefaultValue("MessageTemplateUserNameCannotIncludeTenantName", "Invalid username format: t" +
                "he username cannot include the tenant name as its substring.");
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true, 
                false, "", "");
        // The method group binds to the public static overload, because the delegate receives the
        // node as its argument; the private parameterless overload cannot match that signature.
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelMessageTemplateRuleUserNameFormatIsCorrect.GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue));
        nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true, false, 
                "", "");
        nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelMessageTemplateRuleUserNameFormatIsCorrect.GetMessageTemplateCollectionValidationMessageSuffixDefaultValue));
        nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelMessageTemplateRuleUserNameFormatIsCorrect.GetMessageTemplateSkipNullOrEmptyValuesDefaultValue));
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, 
                false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelMessageTemplateRuleUserNameFormatIsCorrect.GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue));
    }
    
    /// <summary>
    /// Static bridge for the calculator: casts the incoming node to this class, which throws
    /// InvalidCastException for any other node type, then defers to the instance method.
    /// </summary>
    public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleUserNameFormatIsCorrect)(node)).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
    }
    
    /// <summary>
    /// Reads the collection-criteria template from the root model; the cast requires the root to
    /// implement IModelApplicationValidation, and the ErrorMessageTemplates node to implement the
    /// extender interface, otherwise the read throws.
    /// </summary>
    private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((DevExpress.ExpressApp.Validation.IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleCollectionProperty.MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
    }
    
    /// <summary>
    /// Same bridge pattern for the collection-message suffix default.
    /// </summary>
    public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleUserNameFormatIsCorrect)(node)).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
    }
    
    /// <summary>
    /// Takes the suffix from RuleCollectionProperty, so an application-wide edit there changes this
    /// node's default unless this node has its own value.
    /// </summary>
    private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((DevExpress.ExpressApp.Validation.IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleCollectionProperty.MessageTemplateCollectionValidationMessageSuffix;
    }
    
    /// <summary>
    /// Bridge for the skip-null-or-empty default.
    /// </summary>
    public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleUserNameFormatIsCorrect)(node)).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
    }
    
    /// <summary>
    /// Unlike the two collection templates, this one and the target-criteria template come from the
    /// RuleBase node of the shared templates.
    /// </summary>
    private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((DevExpress.ExpressApp.Validation.IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleBase.MessageTemplateSkipNullOrEmptyValues;
    }
    
    /// <summary>
    /// Bridge for the target-criteria default.
    /// </summary>
    public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleUserNameFormatIsCorrect)(node)).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
    }
    
    /// <summary>
    /// Resolves through the same root cast chain as the other calculators, so it carries the same
    /// requirements on the root's interfaces.
    /// </summary>
    private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((DevExpress.ExpressApp.Validation.IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria;
    }
    
    /// <summary>
    /// Only passes node info and id to ModelNode; all values live in the base node storage.
    /// </summary>
    public ModelMessageTemplateRuleUserNameFormatIsCorrect(ModelNodeInfo nodeInfo, string nodeId) : 
            base(nodeInfo, nodeId) {
    }
    
    /// <summary>
    /// The literal here and the default registered in InitializeNodeInfo are separate copies of the
    /// same text.
    /// </summary>
    [Localizable(true)]
    [DefaultValueAttribute("The username does not match the current tenant. The username must follow the following format: \'{0}\'.")]
    [Category("Format")]
    [Description("")]
    public string MessageTemplateUserNameDoesNotMatchTheCurrentTenant {
        get {
            return GetValue<string>("MessageTemplateUserNameDoesNotMatchTheCurrentTenant");
        }
        set {
            SetValue<string>("MessageTemplateUserNameDoesNotMatchTheCurrentTenant", value);
        }
    }
    
    [Localizable(true)]
    [DefaultValueAttribute("Invalid username format: the username cannot include the tenant name as its substring.")]
    [Category("Format")]
    [Description("")]
    public string MessageTemplateUserNameCannotIncludeTenantName {
        get {
            return GetValue<string>("MessageTemplateUserNameCannotIncludeTenantName");
        }
        set {
            SetValue<string>("MessageTemplateUserNameCannotIncludeTenantName", value);
        }
    }
    
    /// <summary>
    /// The attribute text is fixed, but the runtime default comes from the calculator, so the two
    /// can differ once the shared RuleCollectionProperty template is edited; {Id} and the
    /// collection placeholders are named tokens, not positional format slots.
    /// </summary>
    [Localizable(true)]
    [DefaultValueAttribute("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
    [Category("Format")]
    [Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
    public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria {
        get {
            return GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria");
        }
        set {
            SetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value);
        }
    }
    
    /// <summary>
    /// Also calculator-backed: with no value set here, this reads
    /// RuleCollectionProperty.MessageTemplateCollectionValidationMessageSuffix from the root.
    /// </summary>
    [Localizable(true)]
    [DefaultValueAttribute("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
    [Category("Format")]
    [Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
    public string MessageTemplateCollectionValidationMessageSuffix {
        get {
            return GetValue<string>("MessageTemplateCollectionValidationMessageSuffix");
        }
        set {
            SetValue<string>("MessageTemplateCollectionValidationMessageSuffix", value);
        }
    }
    
    /// <summary>
    /// Calculator-backed from RuleBase; assigning a value here overrides the shared template for
    /// this rule only.
    /// </summary>
    [Localizable(true)]
    [DefaultValueAttribute("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
    public string MessageTemplateSkipNullOrEmptyValues {
        get {
            return GetValue<string>("MessageTemplateSkipNullOrEmptyValues");
        }
        set {
            SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value);
        }
    }
    
    /// <summary>
    /// Calculator-backed from RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria, and
    /// follows the same override rule as the property above.
    /// </summary>
    [Localizable(true)]
    [DefaultValueAttribute("The \"{Id}\" rule was not checked because the target object does not satisfy rule\'s target criteria.")]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
    public string MessageTemplateTargetDoesNotSatisfyTargetCriteria {
        get {
            return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria");
        }
        set {
            SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value);
        }
    }
}

/// <summary>
/// Holds templates for the navigation-permission rule: one literal template and two that default to
/// the shared RuleBase templates, with no collection templates.
/// </summary>
public class ModelMessageTemplateRuleNavigationPermission : ModelNode, IModelMessageTemplateRuleNavigationPermission {
    
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelMessageTemplateRuleNavigationPermission(nodeInfo, nodeId);
    }
    
    /// <summary>
    /// Registers three values; the keys must match the three properties below.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("MessageTemplateNavigationPermission", typeof(string), true, false, "", "");
        // The literal has two positional slots: {0} for the denied navigation items and {1} for
        // the target types. Note there is no separator before {1}, so whatever fills it is
        // appended directly after the colon.
        nodeInfo.AddDefaultValue("MessageTemplateNavigationPermission", "You denied access to the following Na" +
                "vigation Items: {0}. The Read operations for the corresponding types are not denied e" +
                "xplicitly. To avoid unauthorized access to objects of these types, make sure the perm" +
                "issions for the following Target Types are correct:{1}");
        // Calculator defaults follow the same node-to-root pattern as the user-name rule node, but
        // they cast to this class.
        nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelMessageTemplateRuleNavigationPermission.GetMessageTemplateSkipNullOrEmptyValuesDefaultValue));
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, 
                false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelMessageTemplateRuleNavigationPermission.GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue));
    }
    
    /// <summary>
    /// Casts to ModelMessageTemplateRuleNavigationPermission, so this delegate cannot be reused for
    /// the user-name node; the cast would throw.
    /// </summary>
    public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleNavigationPermission)(node)).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
    }
    
    /// <summary>
    /// Reads RuleBase.MessageTemplateSkipNullOrEmptyValues through the root; this requires the root
    /// to implement IModelApplicationValidation.
    /// </summary>
    private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((DevExpress.ExpressApp.Validation.IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleBase.MessageTemplateSkipNullOrEmptyValues;
    }
    
    /// <summary>
    /// Bridge for the target-criteria calculator registered above.
    /// </summary>
    public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleNavigationPermission)(node)).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
    }
    
    /// <summary>
    /// Same root lookup as the skip-null calculator, for the target-criteria template.
    /// </summary>
    private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((DevExpress.ExpressApp.Validation.IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria;
    }
    
    public ModelMessageTemplateRuleNavigationPermission(ModelNodeInfo nodeInfo, string nodeId) : 
            base(nodeInfo, nodeId) {
    }
    
    /// <summary>
    /// Must stay in step with the split literal in InitializeNodeInfo, including the {0} and {1}
    /// slot order.
    /// </summary>
    [Localizable(true)]
    [DefaultValueAttribute("You denied access to the following Navigation Items: {0}. The Read operations for the corresponding types are not denied explicitly. To avoid unauthorized access to objects of these types, make sure the permissions for the following Target Types are correct:{1}")]
    [Category("Format")]
    [Description("")]
    public string MessageTemplateNavigationPermission {
        get {
            return GetValue<string>("MessageTemplateNavigationPermission");
        }
        set {
            SetValue<string>("MessageTemplateNavigationPermission", value);
        }
    }
    
    [Localizable(true)]
    [DefaultValueAttribute("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
    public string MessageTemplateSkipNullOrEmptyValues {
        get {
            return GetValue<string>("MessageTemplateSkipNullOrEmptyValues");
        }
        set {
            SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value);
        }
    }
    
    [Localizable(true)]
    [DefaultValueAttribute("The \"{Id}\" rule was not checked because the target object does not satisfy rule\'s target criteria.")]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
    public string MessageTemplateTargetDoesNotSatisfyTargetCriteria {
        get {
            return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria");
        }
        set {
            SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value);
        }
    }
}

/// <summary>
/// List node whose children are ModelCreatableItem instances typed as IModelCreatableItem.
/// </summary>
public class ModelCreatableItems : ModelNodeList<IModelCreatableItem>, IModelCreatableItems {
    
    /// <summary>
    /// Factory for the list node itself; children are created through the child info registered
    /// below.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelCreatableItems(nodeInfo, nodeId);
    }
    
    /// <summary>
    /// Registers two child names, "CreatableItem" and "Item", both mapped to ModelCreatableItem
    /// with IModelCreatableItems as the owning interface.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddListChildInfo("CreatableItem", typeof(ModelCreatableItem), typeof(IModelCreatableItems));
        // The second registration gives the same child type under the name "Item", so a child
        // under either name becomes a ModelCreatableItem.
        nodeInfo.AddListChildInfo("Item", typeof(ModelCreatableItem), typeof(IModelCreatableItems));
    }
    
    public ModelCreatableItems(ModelNodeInfo nodeInfo, string nodeId) : 
            base(nodeInfo, nodeId) {
    }
}
