/*
 * Stores the validation-message templates for a regular-expression rule as a node of the
 * application model. InitializeNodeInfo registers five string values. The pattern-mismatch
 * template is given a literal default, and the remaining four get calculators that look up the
 * corresponding template in the shared ErrorMessageTemplates node under Root. Each calculator
 * calls a public static wrapper that casts the node to this class and delegates to a private
 * instance method. The typed properties then read and write those same keys.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Validation;

public class ModelMessageTemplateRuleRegularExpression : ModelNode, IModelMessageTemplateRuleRegularExpression {
    /// <summary>
    /// Factory with the (ModelNodeInfo, string) shape. It only forwards to the constructor, so node
    /// setup belongs in InitializeNodeInfo.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelMessageTemplateRuleRegularExpression(nodeInfo, nodeId);
    }

    /// <summary>
    /// Each value is registered before its default is attached. The keys must match the strings
    /// used by the accessors below character for character, or the property reads a different
    /// value.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("MessageTemplateMustMatchPattern", typeof(string), true, false, "", "");
        // The pattern-mismatch template is the one value with a literal default, because it is
        // particular to regular-expression rules.
        nodeInfo.AddDefaultValue("MessageTemplateMustMatchPattern", "\"{TargetPropertyName}\" must match the following pattern: \"{Pattern}\".");
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true, false, "", "");
        // A calculator instead of a literal means this default tracks the shared
        // RuleCollectionProperty template. Changing that shared text changes the message for every
        // regular-expression node that keeps its default.
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue), null);
        nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue), null);
        nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
        // The last two calculated defaults come from RuleBase rather than RuleCollectionProperty.
        nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), null);
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), null);
    }
    /// <summary>
    /// Static adapter with the signature ModelValueDefaultCalculator takes. The cast means the
    /// calculator must only be attached to nodes of this class, or it throws InvalidCastException.
    /// </summary>
    public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleRegularExpression)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
    }

    object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
        // The chain runs Root, then Validation.ErrorMessageTemplates, then the extender interface,
        // then RuleCollectionProperty. Each explicit cast throws if the model lacks that
        // interface, so a missing validation model shows up as an exception when the default is
        // read.
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
    }
    public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleRegularExpression)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
    }

    object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateCollectionValidationMessageSuffix;
    }
    public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleRegularExpression)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
    }

    object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
        // Same walk as above but ending at RuleBase, whose template is shared by rule nodes for
        // values that are not checked because they are empty.
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateSkipNullOrEmptyValues;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
        return ((ModelMessageTemplateRuleRegularExpression)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
    }

    object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria;
    }

    /// <summary>
    /// Only hands node info and id to ModelNode; defaults come from InitializeNodeInfo.
    /// </summary>
    public ModelMessageTemplateRuleRegularExpression(ModelNodeInfo nodeInfo, string nodeId)
        : base(nodeInfo, nodeId) { }

    /// <summary>
    /// Mirrors the literal registered in InitializeNodeInfo, so both copies need the same edit when
    /// the wording changes.
    /// </summary>
    [DefaultValue("\"{TargetPropertyName}\" must match the following pattern: \"{Pattern}\".")]
    [Localizable(true)]
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    public string MessageTemplateMustMatchPattern {
        // Reads by key, so it yields this node's stored value or, when none is stored, the default
        // registered for the key.
        get { return GetValue<string>("MessageTemplateMustMatchPattern"); }
        set { SetValue<string>("MessageTemplateMustMatchPattern", value); }
    }

    /// <summary>
    /// This attribute holds fixed text, yet the registered default is calculated from the shared
    /// template. Once that template is customized, the two no longer match.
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
    [Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
    public string MessageTemplateCollectionValidationMessageSuffix {
        get { return GetValue<string>("MessageTemplateCollectionValidationMessageSuffix"); }
        set { SetValue<string>("MessageTemplateCollectionValidationMessageSuffix", value); }
    }

    [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
    [Localizable(true)]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
    public string MessageTemplateSkipNullOrEmptyValues {
        get { return GetValue<string>("MessageTemplateSkipNullOrEmptyValues"); }
        set { SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value); }
    }

    /// <summary>
    /// The attribute shows the shipped wording. The effective default is whatever
    /// RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria holds at read time.
    /// </summary>
    [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
    [Localizable(true)]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
    public string MessageTemplateTargetDoesNotSatisfyTargetCriteria {
        get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria"); }
        // Setting a value here overrides the RuleBase text for this node only; other rule nodes
        // keep reading the shared template.
        set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value); }
    }
}
