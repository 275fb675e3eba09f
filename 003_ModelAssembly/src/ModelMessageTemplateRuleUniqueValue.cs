/*
 * Defines a model node that holds six localizable message templates for a unique-value validation
 * rule, each kept under a string key in the node's value table. InitializeNodeInfo registers the
 * keys as string values and attaches defaults. The must-be-unique template gets a fixed text, and
 * the other five get calculators. Each calculator is a static method that casts the node to this
 * class and calls an instance method that reads the matching template from the shared validation
 * error-message templates under the model Root. The typed properties read and write by those same
 * keys.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Validation;

public class ModelMessageTemplateRuleUniqueValue : ModelNode, IModelMessageTemplateRuleUniqueValue
{
    /// <summary>
    /// Builds the node through the constructor and returns it typed as ModelNode; no values are set
    /// here, they all come from the registrations in InitializeNodeInfo.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelMessageTemplateRuleUniqueValue(nodeInfo, nodeId);
    }
    /// <summary>
    /// Each key is registered as a string value and then given a default; the accessors below
    /// depend on these exact strings, so a key renamed in only one place would no longer line up.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
    {
        nodeInfo.AddValueInfo("MessageTemplateMustBeUnique", typeof(string), true, false, "", "");
        // Fixed literal default using the {TargetPropertyName} placeholder twice; it is the only
        // default here that does not come from the application-wide templates.
        nodeInfo.AddDefaultValue("MessageTemplateMustBeUnique", "There is an object with the same value specified for \"{TargetPropertyName}\". \"{TargetPropertyName}\" values must be unique.");
        nodeInfo.AddValueInfo("MessageTemplateFoundObjects", typeof(string), true, false, "", "");
        // Passing the node to the calculator lets the default be resolved through this node's own
        // Root when it is needed, instead of a value captured at registration.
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
    /// Static adapter matching the calculator's ModelNode parameter; registering it on a node that
    /// is not this class makes the cast throw InvalidCastException.
    /// </summary>
    public static object GetMessageTemplateFoundObjectsDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleUniqueValue)(node)).GetMessageTemplateFoundObjectsDefaultValue();
    }
    object GetMessageTemplateFoundObjectsDefaultValue()
    {
        // Follows Root to the validation templates and returns the search-object group's
        // found-objects text; an interface cast throws if Root or the templates node lacks that
        // interface, and a null Root fails at .Validation.
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleSearchObject.MessageTemplateFoundObjects;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleUniqueValue)(node)).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
    }
    object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue()
    {
        // Taken from the collection-property group, which also supplies the suffix default.
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleCollectionProperty.MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
    }
    public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleUniqueValue)(node)).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
    }
    object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleCollectionProperty.MessageTemplateCollectionValidationMessageSuffix;
    }
    public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleUniqueValue)(node)).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
    }
    object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue()
    {
        // Taken from the general rule-base group, shared with the target-criteria default below.
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleBase.MessageTemplateSkipNullOrEmptyValues;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleUniqueValue)(node)).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
    }
    object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(Root)).Validation.ErrorMessageTemplates)).RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria;
    }
    /// <summary>
    /// Only forwards to ModelNode, which owns the value storage and key lookup.
    /// </summary>
    public ModelMessageTemplateRuleUniqueValue(ModelNodeInfo nodeInfo, string nodeId) :
        base(nodeInfo, nodeId)
    {
    }
    /// <summary>
    /// The DefaultValue attribute mirrors the literal registered in InitializeNodeInfo, so an edit
    /// to one should be made to the other.
    /// </summary>
    [Localizable(true)]
    [DefaultValue("There is an object with the same value specified for \"{TargetPropertyName}\". \"{TargetPropertyName}\" values must be unique.")]
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    public string MessageTemplateMustBeUnique
    {
        // Reads by the exact key registered in InitializeNodeInfo.
        get { return GetValue<string>("MessageTemplateMustBeUnique"); }
        set { SetValue("MessageTemplateMustBeUnique", value); }
    }
    /// <summary>
    /// Here and in the next four properties the attribute carries fixed text, but the registered
    /// default is a calculator reading the application-wide template, so they can differ once that
    /// template is changed.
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
        // Writes a node-level value under the same key the getter reads and InitializeNodeInfo
        // registers.
        set { SetValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value); }
    }
}
