/*
 * Defines an Application Model node for the message templates of a rule demanding that an object
 * be referenced, stored as six localizable strings. InitializeNodeInfo first declares each value
 * and then gives it a default. MessageTemplateMustBeReferenced has a fixed text, while the other
 * five defaults are computed on demand from the root's shared validation error-message templates.
 * The properties read and write those same names through the base class's value store.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Utils;
using DevExpress.ExpressApp.Validation;

namespace DataAccessLayer.BririTix.BusinessObjects.DataModel.Validation;
#pragma warning disable ECP0005 Inheriting from “ModelNode” will not create new nodes in the Model Editor.
#pragma warning disable ECP0022 Implement the “Create” method in the “ModelMessageTemplateRuleIsReferenced” class and use it instead of “new ModelMessageTemplateRuleIsReferenced(...)”.
#pragma warning disable ECP0030 Define the “Create” method and the “InitializeNodeInfo” method so that they use the same business object type argument.
/// <summary>
/// Has no fields of its own. Every interface property is backed by ModelNode's value store under
/// its own name.
/// </summary>
public class ModelMessageTemplateRuleIsReferenced : ModelNode, IModelMessageTemplateRuleIsReferenced {
    /// <summary>
    /// Factory for the model node machinery. It forwards both arguments to the constructor and does
    /// nothing else.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelMessageTemplateRuleIsReferenced(nodeInfo, nodeId);
    }
    /// <summary>
    /// Each registration is a pair of calls, AddValueInfo followed by AddDefaultValue, keyed by
    /// nameof so that the key always matches a property name. Five defaults are delegates rather
    /// than strings, so they are looked up again on each read instead of being copied into this
    /// node.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo(nameof(MessageTemplateMustBeReferenced), typeof(string), true, false, "", "");
        // This is the fixed default. The {TargetObject} placeholder stays as literal text, and the
        // same text is repeated in the property's DefaultValue attribute.
        nodeInfo.AddDefaultValue(nameof(MessageTemplateMustBeReferenced), "The \"{TargetObject}\" object must be referenced.");
        nodeInfo.AddValueInfo(nameof(MessageTemplateFoundObjects), typeof(string), true, false, "", "");
        // The found-objects default is taken from the RuleSearchObject group of the shared
        // templates through the calculator below.
        nodeInfo.AddDefaultValue(nameof(MessageTemplateFoundObjects), new ModelValueDefaultCalculator(GetMessageTemplateFoundObjectsDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(MessageTemplateTargetDoesNotSatisfyCollectionCriteria), typeof(string), true, false, "", "");
        // The collection-criteria default comes from the RuleCollectionProperty group.
        nodeInfo.AddDefaultValue(nameof(MessageTemplateTargetDoesNotSatisfyCollectionCriteria), new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(MessageTemplateCollectionValidationMessageSuffix), typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue(nameof(MessageTemplateCollectionValidationMessageSuffix), new ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(MessageTemplateSkipNullOrEmptyValues), typeof(string), true, false, "", "");
        // The skip-empty default and the target-criteria default below both come from the RuleBase
        // group.
        nodeInfo.AddDefaultValue(nameof(MessageTemplateSkipNullOrEmptyValues), new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(MessageTemplateTargetDoesNotSatisfyTargetCriteria), typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue(nameof(MessageTemplateTargetDoesNotSatisfyTargetCriteria), new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), null);
    }
    /// <summary>
    /// Casts the asking node to this class, which throws InvalidCastException for any other node
    /// type, then calls the instance method of the same name.
    /// </summary>
    public static object GetMessageTemplateFoundObjectsDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleIsReferenced)node).GetMessageTemplateFoundObjectsDefaultValue();
    }
    /// <summary>
    /// Casts Root to IModelApplicationValidation and the templates node to the extender interface.
    /// If either cast fails, the cast throws. The value is taken from RuleSearchObject.
    /// </summary>
    object GetMessageTemplateFoundObjectsDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleSearchObject.MessageTemplateFoundObjects;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleIsReferenced)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
    }
    /// <summary>
    /// The same cast chain, reading
    /// RuleCollectionProperty.MessageTemplateTargetDoesNotSatisfyCollectionCriteria.
    /// </summary>
    object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
    }
    public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleIsReferenced)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
    }
    /// <summary>
    /// The same cast chain, reading the collection suffix from RuleCollectionProperty.
    /// </summary>
    object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateCollectionValidationMessageSuffix;
    }
    public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleIsReferenced)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
    }
    /// <summary>
    /// Reads from RuleBase, so this default tracks the shared base template.
    /// </summary>
    object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateSkipNullOrEmptyValues;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleIsReferenced)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
    }
    /// <summary>
    /// Also reads from RuleBase, by the same casts as the other calculators.
    /// </summary>
    object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria;
    }
    /// <summary>
    /// Passes nodeInfo and nodeId to ModelNode without any extra setup.
    /// </summary>
    public ModelMessageTemplateRuleIsReferenced(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }
    /// <summary>
    /// The attribute repeats the fixed default registered in InitializeNodeInfo, so the two must
    /// change together.
    /// </summary>
    [DefaultValue("The \"{TargetObject}\" object must be referenced.")]
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    [Localizable(true)]
    public string MessageTemplateMustBeReferenced {
        // Returns the stored value, or the registered default when nothing is set. The nameof key
        // must match the registration.
        get { return GetValue<string>(nameof(MessageTemplateMustBeReferenced)); }
        set { SetValue(nameof(MessageTemplateMustBeReferenced), value); }
    }
    /// <summary>
    /// From here on the attribute shows literal text, but the registered default is a calculator
    /// reading the shared template. Changing only the attribute leaves the registered default as it
    /// is.
    /// </summary>
    [DefaultValue("The following objects are found: ")]
    [Category("Format")]
    [Description("Specifies the text that is displayed before the list of found objects (see RuleSearchObjectProperties.FoundObjectMessageFormat).")]
    [Localizable(true)]
    public string MessageTemplateFoundObjects {
        get { return GetValue<string>(nameof(MessageTemplateFoundObjects)); }
        set { SetValue(nameof(MessageTemplateFoundObjects), value); }
    }
    /// <summary>
    /// The {Id}, {TargetCollectionOwnerType} and {TargetCollectionPropertyName} placeholders are
    /// stored verbatim in this node.
    /// </summary>
    [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
    [Category("Format")]
    [Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
    [Localizable(true)]
    public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria {
        get { return GetValue<string>(nameof(MessageTemplateTargetDoesNotSatisfyCollectionCriteria)); }
        set { SetValue(nameof(MessageTemplateTargetDoesNotSatisfyCollectionCriteria), value); }
    }
    /// <summary>
    /// When unset, the getter falls back through its calculator to the RuleCollectionProperty
    /// suffix.
    /// </summary>
    [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
    [Category("Format")]
    [Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
    [Localizable(true)]
    public string MessageTemplateCollectionValidationMessageSuffix {
        get { return GetValue<string>(nameof(MessageTemplateCollectionValidationMessageSuffix)); }
        set { SetValue(nameof(MessageTemplateCollectionValidationMessageSuffix), value); }
    }
    /// <summary>
    /// When unset, this value comes from the RuleBase group.
    /// </summary>
    [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
    [Localizable(true)]
    public string MessageTemplateSkipNullOrEmptyValues {
        get { return GetValue<string>(nameof(MessageTemplateSkipNullOrEmptyValues)); }
        set { SetValue(nameof(MessageTemplateSkipNullOrEmptyValues), value); }
    }
    /// <summary>
    /// The getter and setter share the key that InitializeNodeInfo registered with the RuleBase
    /// calculator.
    /// </summary>
    [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
    [Localizable(true)]
    public string MessageTemplateTargetDoesNotSatisfyTargetCriteria {
        get { return GetValue<string>(nameof(MessageTemplateTargetDoesNotSatisfyTargetCriteria)); }
        set { SetValue(nameof(MessageTemplateTargetDoesNotSatisfyTargetCriteria), value); }
    }
}
#pragma warning restore ECP0030 Define the “Create” method and the “InitializeNodeInfo” method so that they use the same business object type argument.
#pragma warning restore ECP0022 Implement the “Create” method in the “ModelMessageTemplateRuleIsReferenced” class and use it instead of “new ModelMessageTemplateRuleIsReferenced(...)”.
#pragma warning restore ECP0005 Inheriting from “ModelNode” will not create new nodes in the Model Editor.
