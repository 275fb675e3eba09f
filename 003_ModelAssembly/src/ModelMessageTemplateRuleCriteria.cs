/*
 * Stores the validation-message templates for a criteria rule as a node of the application model.
 * InitializeNodeInfo registers five string values under fixed keys. The criteria-failure template
 * gets a literal default, and the other four get calculators that read the matching template from
 * the shared ErrorMessageTemplates node under the model root. Each calculator goes through a
 * public static wrapper, which casts the node back to this class and calls a private instance
 * method that walks Root. The properties read and write the same keys, so renaming a key means
 * changing its registration, its default and its accessor together.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Validation;

public class ModelMessageTemplateRuleCriteria : ModelNode, IModelMessageTemplateRuleCriteria {
    /// <summary>
    /// Factory with the (ModelNodeInfo, string) shape. It forwards both arguments unchanged to the
    /// constructor, so any setup belongs in the constructor or in InitializeNodeInfo, not here.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelMessageTemplateRuleCriteria( nodeInfo, nodeId );
    }

    /// <summary>
    /// Each value is registered before its default is attached. The key strings here are the only
    /// link to the properties below, because the accessors look values up by the same text.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("MessageTemplateMustSatisfyCriteria", typeof(string), true, false, "", "");
        // This is the only template with a fixed text default, since it is specific to criteria
        // rules and no shared template is read for it.
        nodeInfo.AddDefaultValue("MessageTemplateMustSatisfyCriteria", "The \"{TargetObject}\" object must satisfy the following criteria: \"{Criteria}\".");
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true, false, "", "");
        // The default is computed rather than stored, so it follows whatever the shared
        // RuleCollectionProperty template holds when it is read. An edit there reaches every
        // criteria node that has not set its own value.
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue), null);
        nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue), null);
        nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
        // SkipNullOrEmptyValues and TargetDoesNotSatisfyTargetCriteria come from the shared
        // RuleBase node, while the two collection templates above come from
        // RuleCollectionProperty.
        nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), null);
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), null);
    }
    /// <summary>
    /// Static entry point that ModelValueDefaultCalculator wraps. It casts the node to this class,
    /// so passing any other node type throws InvalidCastException.
    /// </summary>
    public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleCriteria)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
    }

    object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
        // Walks from Root to Validation.ErrorMessageTemplates, then casts that node to the
        // extender interface to reach RuleCollectionProperty. If Root is not an
        // IModelApplicationValidation or the templates node lacks the extender, the explicit cast
        // throws rather than yielding null.
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
    }
    public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleCriteria)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
    }

    object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateCollectionValidationMessageSuffix;
    }
    public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleCriteria)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
    }

    object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
        // Same path as the collection lookups, but it ends at RuleBase, which supplies the shared
        // rule-not-checked wording.
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateSkipNullOrEmptyValues;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleCriteria)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
    }

    object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria;
    }

    /// <summary>
    /// Passes node info and id straight to ModelNode. Values are not set here; their defaults come
    /// from the registration in InitializeNodeInfo.
    /// </summary>
    public ModelMessageTemplateRuleCriteria(ModelNodeInfo nodeInfo, string nodeId)
        : base(nodeInfo, nodeId) {
    }

    /// <summary>
    /// This attribute repeats the literal registered in InitializeNodeInfo, so keep both texts
    /// equal when changing the wording. The braced placeholders are plain text at this level.
    /// </summary>
    [DefaultValue("The \"{TargetObject}\" object must satisfy the following criteria: \"{Criteria}\".")]
    [Localizable(true)]
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    public string MessageTemplateMustSatisfyCriteria {
        // GetValue with this key returns the node's own value, or the default registered for the
        // same key when none is set.
        get { return GetValue<string>("MessageTemplateMustSatisfyCriteria"); }
        set { SetValue<string>("MessageTemplateMustSatisfyCriteria", value); }
    }

    /// <summary>
    /// The attribute text is fixed, but the registered default is the calculator's result. The two
    /// differ once the shared RuleCollectionProperty template is edited.
    /// </summary>
    [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
    [Localizable(true)]
    [Category("Format")]
    [Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
    public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria {
        get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria"); }
        set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value); }
    }

    [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
    [Localizable(true)]
    [Category("Format")]
    [Description(
        "Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
    public string MessageTemplateCollectionValidationMessageSuffix {
        get { return GetValue<string>("MessageTemplateCollectionValidationMessageSuffix"); }
        set { SetValue<string>("MessageTemplateCollectionValidationMessageSuffix", value); }
    }

    /// <summary>
    /// Like the previous two properties, this attribute states shipped wording, while the effective
    /// default is read from the shared RuleBase template.
    /// </summary>
    [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
    [Localizable(true)]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
    public string MessageTemplateSkipNullOrEmptyValues {
        get { return GetValue<string>("MessageTemplateSkipNullOrEmptyValues"); }
        set { SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value); }
    }

    [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
    [Localizable(true)]
    [Category("Format")]
    [Description(
        "Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
    public string MessageTemplateTargetDoesNotSatisfyTargetCriteria {
        // The setter writes under the same key that InitializeNodeInfo registered. A value stored
        // here replaces the calculated RuleBase text for this node only.
        get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria"); }
        set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value); }
    }
}
