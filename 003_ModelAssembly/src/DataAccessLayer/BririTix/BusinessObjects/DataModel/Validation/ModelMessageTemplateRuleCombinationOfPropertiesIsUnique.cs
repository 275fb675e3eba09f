/*
 * Defines an Application Model node that holds the message templates for a rule requiring an
 * object to be referenced, as six localizable string values. InitializeNodeInfo registers each
 * value by name. One value gets a fixed default text; the other five get calculators that, when
 * asked, climb to the model root and read the matching template from the shared validation
 * error-message templates. The instance getters and setters read and write those same names
 * through GetValue and SetValue, so the registered names and the property names must stay
 * identical.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Utils;
using DevExpress.ExpressApp.Validation;

namespace DataAccessLayer.BririTix.BusinessObjects.DataModel.Validation;
#pragma warning disable ECP0005 Inheriting from “ModelNode” will not create new nodes in the Model Editor.
#pragma warning disable ECP0022 Implement the “Create” method in the “ModelMessageTemplateRuleCombinationOfPropertiesIsUnique” class and use it instead of “new ModelMessageTemplateRuleCombinationOfPropertiesIsUnique(...)”.
#pragma warning disable ECP0030 Define the “Create” method and the “InitializeNodeInfo” method so that they use the same business object type argument.
/// <summary>
/// Implements the interface without any fields of its own. Every property is kept in the value
/// store of ModelNode, keyed by the property name, so the node's state lives entirely in the base
/// class.
/// </summary>
public class ModelMessageTemplateRuleCombinationOfPropertiesIsUnique : ModelNode, IModelMessageTemplateRuleCombinationOfPropertiesIsUnique {
    /// <summary>
    /// Factory with the shape the model node machinery calls. It only forwards both arguments to
    /// the public constructor, so any setup belongs in InitializeNodeInfo or in ModelNode.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelMessageTemplateRuleCombinationOfPropertiesIsUnique(nodeInfo, nodeId);
    }
    /// <summary>
    /// Registers six values, each with a pair of calls: AddValueInfo declares the name and the
    /// string type, then AddDefaultValue supplies the default for that name. The nameof keys tie
    /// each registration to a property, so renaming a property renames its key as well.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo(nameof(MessageTemplateCombinationOfPropertiesMustBeUnique), typeof(string), true, false, "", "");
        // This is the only fixed default. The {FormattedTargetProperties} placeholder is stored as
        // literal text, since nothing in this class substitutes it. The same text is repeated in
        // the DefaultValue attribute of the property, so the two must be edited together.
        nodeInfo.AddDefaultValue(nameof(MessageTemplateCombinationOfPropertiesMustBeUnique), "Combination of the following properties must be unique: {FormattedTargetProperties}.");
        nodeInfo.AddValueInfo(nameof(MessageTemplateFoundObjects), typeof(string), true, false, "", "");
        // Here the default is a delegate to a static method that runs against the node asking for
        // the value. The default therefore follows the shared template at the moment it is read,
        // rather than being fixed at registration.
        nodeInfo.AddDefaultValue(nameof(MessageTemplateFoundObjects), new ModelValueDefaultCalculator(GetMessageTemplateFoundObjectsDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(MessageTemplateTargetDoesNotSatisfyCollectionCriteria), typeof(string), true, false, "", "");
        // The collection-related defaults, this one and the suffix below, are read from the
        // RuleCollectionProperty group of the shared templates.
        nodeInfo.AddDefaultValue(nameof(MessageTemplateTargetDoesNotSatisfyCollectionCriteria), new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(MessageTemplateCollectionValidationMessageSuffix), typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue(nameof(MessageTemplateCollectionValidationMessageSuffix), new ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(MessageTemplateSkipNullOrEmptyValues), typeof(string), true, false, "", "");
        // This default and the target-criteria default below are read from the RuleBase group
        // rather than from a rule-specific group.
        nodeInfo.AddDefaultValue(nameof(MessageTemplateSkipNullOrEmptyValues), new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(MessageTemplateTargetDoesNotSatisfyTargetCriteria), typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue(nameof(MessageTemplateTargetDoesNotSatisfyTargetCriteria), new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), null);
    }
    /// <summary>
    /// Static entry point for the calculator. It casts the node to this class, so the cast throws
    /// InvalidCastException if the calculator is registered on any other node type. It then
    /// delegates to the instance method of the same name.
    /// </summary>
    public static object GetMessageTemplateFoundObjectsDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleCombinationOfPropertiesIsUnique)node).GetMessageTemplateFoundObjectsDefaultValue();
    }
    /// <summary>
    /// Reaches the root through Root and casts it to IModelApplicationValidation. It then casts
    /// Validation.ErrorMessageTemplates to the extender interface to reach the grouped templates.
    /// If either cast fails, the cast throws instead of returning a default. The value comes from
    /// the RuleSearchObject group.
    /// </summary>
    object GetMessageTemplateFoundObjectsDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleSearchObject.MessageTemplateFoundObjects;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleCombinationOfPropertiesIsUnique)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
    }
    /// <summary>
    /// Same path to the shared templates; the value is taken from the RuleCollectionProperty group.
    /// </summary>
    object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
    }
    public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleCombinationOfPropertiesIsUnique)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
    }
    /// <summary>
    /// Reads the collection suffix from the RuleCollectionProperty group by the same cast chain.
    /// </summary>
    object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateCollectionValidationMessageSuffix;
    }
    public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleCombinationOfPropertiesIsUnique)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
    }
    /// <summary>
    /// Reads from the RuleBase group, so every node that registers this calculator shares one
    /// template.
    /// </summary>
    object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateSkipNullOrEmptyValues;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleCombinationOfPropertiesIsUnique)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
    }
    /// <summary>
    /// Also reads from RuleBase, using the same casts as the other instance calculators.
    /// </summary>
    object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria;
    }
    /// <summary>
    /// Only passes nodeInfo and nodeId to ModelNode, which stores them.
    /// </summary>
    public ModelMessageTemplateRuleCombinationOfPropertiesIsUnique(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }
    /// <summary>
    /// The attribute text repeats the fixed default registered in InitializeNodeInfo.
    /// </summary>
    [DefaultValue("Combination of the following properties must be unique: {FormattedTargetProperties}.")]
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    [Localizable(true)]
    public string MessageTemplateCombinationOfPropertiesMustBeUnique {
        // Returns the stored value or, when none is set, the registered default. The key is this
        // property's own name, matching the registration.
        get { return GetValue<string>(nameof(MessageTemplateCombinationOfPropertiesMustBeUnique)); }
        set { SetValue(nameof(MessageTemplateCombinationOfPropertiesMustBeUnique), value); }
    }
    /// <summary>
    /// For this property and the four after it, the attribute shows a literal text. The default
    /// registered in InitializeNodeInfo, however, is a calculator that reads the shared template.
    /// Editing only this attribute does not change the registered default.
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
    /// The {Id} and collection placeholders are kept as literal text in this node.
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
    /// When unset, the getter falls back through the calculator to the RuleCollectionProperty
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
    /// When unset, this value comes from the RuleBase group through its calculator.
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
    /// The getter and setter use the same nameof key that InitializeNodeInfo registered with the
    /// RuleBase calculator.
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
#pragma warning restore ECP0022 Implement the “Create” method in the “ModelMessageTemplateRuleCombinationOfPropertiesIsUnique” class and use it instead of “new ModelMessageTemplateRuleCombinationOfPropertiesIsUnique(...)”.
#pragma warning restore ECP0005 Inheriting from “ModelNode” will not create new nodes in the Model Editor.
