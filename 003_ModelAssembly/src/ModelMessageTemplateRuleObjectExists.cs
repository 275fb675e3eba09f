/*
 * Defines a model node that holds six localizable message templates for an object-exists
 * validation rule, each stored in the node's value table under a string key. InitializeNodeInfo
 * registers each key as a string value and then attaches its default. The must-exist template gets
 * a fixed text, while the other five get calculator defaults. Each calculator is a static method
 * that casts the node back to this class and calls an instance method, which reads the template of
 * the same name from the application's shared validation error-message templates, reached through
 * Root. The typed properties read and write those same keys.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Validation;

public class ModelMessageTemplateRuleObjectExists : ModelNode, IModelMessageTemplateRuleObjectExists
{
    /// <summary>
    /// Builds the node through the constructor and returns it typed as the base ModelNode; nothing
    /// else is set up here, so every value comes from what InitializeNodeInfo registered.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelMessageTemplateRuleObjectExists(nodeInfo, nodeId);
    }
    /// <summary>
    /// Registers each key as a string value, then its default. The key strings are the only link to
    /// the properties below, so renaming a template means changing the same text in AddValueInfo,
    /// AddDefaultValue and both property accessors.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
    {
        nodeInfo.AddValueInfo("MessageTemplateMustExist", typeof(string), true, false, "", "");
        // The only fixed default, a literal with a {Criteria} placeholder; the five registrations
        // that follow compute their defaults from the application-wide templates instead.
        nodeInfo.AddDefaultValue("MessageTemplateMustExist", "The objects that satisfy the \"{Criteria}\" criteria must exist.");
        nodeInfo.AddValueInfo("MessageTemplateFoundObjects", typeof(string), true, false, "", "");
        // The calculator receives the node itself, so the default is looked up from this node's
        // model Root at the time it is evaluated rather than copied in here.
        nodeInfo.AddDefaultValue("MessageTemplateFoundObjects", new ModelValueDefaultCalculator(GetMessageTemplateFoundObjectsDefaultValue), null);
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue), null);
        nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue), null);
        nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), null);
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), null);
    }
    /// <summary>
    /// Static adapter with the single ModelNode parameter that ModelValueDefaultCalculator takes;
    /// the cast throws InvalidCastException if this calculator is attached to a node of another
    /// type.
    /// </summary>
    public static object GetMessageTemplateFoundObjectsDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleObjectExists)(node)).GetMessageTemplateFoundObjectsDefaultValue();
    }
    object GetMessageTemplateFoundObjectsDefaultValue()
    {
        // Walks from Root to the validation error-message templates and takes the search-object
        // group's found-objects text; each explicit interface cast throws if its node does not
        // implement that interface, and a null Root fails at .Validation.
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleSearchObject.MessageTemplateFoundObjects;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleObjectExists)(node)).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
    }
    object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue()
    {
        // Reads from the collection-property group, the same group the suffix default below uses.
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleCollectionProperty.MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
    }
    public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleObjectExists)(node)).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
    }
    object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleCollectionProperty.MessageTemplateCollectionValidationMessageSuffix;
    }
    public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleObjectExists)(node)).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
    }
    object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue()
    {
        // Reads from the general rule-base group, which also supplies the target-criteria default
        // below.
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleBase.MessageTemplateSkipNullOrEmptyValues;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleObjectExists)(node)).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
    }
    object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria;
    }
    /// <summary>
    /// Only forwards to ModelNode, where value storage and lookup by key live.
    /// </summary>
    public ModelMessageTemplateRuleObjectExists(ModelNodeInfo nodeInfo, string nodeId) :
        base(nodeInfo, nodeId)
    {
    }
    /// <summary>
    /// The DefaultValue attribute repeats the literal registered in InitializeNodeInfo; if either
    /// is edited, keep the two in step.
    /// </summary>
    [Localizable(true)]
    [DefaultValue("The objects that satisfy the \"{Criteria}\" criteria must exist.")]
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    public string MessageTemplateMustExist
    {
        // Looks the value up by the exact key registered in InitializeNodeInfo.
        get { return GetValue<string>("MessageTemplateMustExist"); }
        set { SetValue("MessageTemplateMustExist", value); }
    }
    /// <summary>
    /// For this and the next four properties the attribute holds fixed text, while the registered
    /// default is a calculator that reads the application-wide template, so the two can differ once
    /// that template is changed.
    /// </summary>
    [Localizable(true)]
    [DefaultValue("The following objects are found: ")]
    [Category("Format")]
    [Description("Specifies the text that is displayed before the list of found objects (see RuleSearchObjectProperties.FoundObjectMessageFormat).")]
    public string MessageTemplateFoundObjects
    {
        get { return GetValue<string>("MessageTemplateFoundObjects"); }
        set { SetValue("MessageTemplateFoundObjects", value); }
    }
    [Localizable(true)]
    [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
    [Category("Format")]
    [Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
    public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria
    {
        get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria"); }
        set { SetValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value); }
    }
    [Localizable(true)]
    [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
    [Category("Format")]
    [Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
    public string MessageTemplateCollectionValidationMessageSuffix
    {
        get { return GetValue<string>("MessageTemplateCollectionValidationMessageSuffix"); }
        set { SetValue("MessageTemplateCollectionValidationMessageSuffix", value); }
    }
    [Localizable(true)]
    [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
    public string MessageTemplateSkipNullOrEmptyValues
    {
        get { return GetValue<string>("MessageTemplateSkipNullOrEmptyValues"); }
        set { SetValue("MessageTemplateSkipNullOrEmptyValues", value); }
    }
    [Localizable(true)]
    [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
    public string MessageTemplateTargetDoesNotSatisfyTargetCriteria
    {
        get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria"); }
        // Stores a node-level value under the same key used by the getter and by the registration.
        set { SetValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value); }
    }
}
