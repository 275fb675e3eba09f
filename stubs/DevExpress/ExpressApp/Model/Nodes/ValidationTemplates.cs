// Stand-in for the vendor validation module's model interfaces of the default error message templates (DevExpress.ExpressApp.Validation).
using DevExpress.ExpressApp.Model;

namespace DevExpress.ExpressApp.Validation {
    /// <summary>
    /// The message template properties in this stub are get-only, while the real validation model
    /// lets its message templates also be set, so code built against it can read templates but not
    /// change them.
    /// </summary>
    public interface IModelMessageTemplateRuleBase : IModelNode {
        string MessageTemplateSkipNullOrEmptyValues { get; }
        string MessageTemplateTargetDoesNotSatisfyTargetCriteria { get; }
    }
    public interface IModelMessageTemplateRuleCollectionProperty : IModelMessageTemplateRuleBase {
        string MessageTemplateTargetDoesNotSatisfyCollectionCriteria { get; }
        string MessageTemplateCollectionValidationMessageSuffix { get; }
    }
    public interface IModelMessageTemplateRuleValueComparison : IModelMessageTemplateRuleCollectionProperty {
        string MessageTemplateMustBeEqualToOperand { get; }
        string MessageTemplateMustBeGreaterThanOperand { get; }
        string MessageTemplateMustBeGreaterThanOrEqualToOperand { get; }
        string MessageTemplateMustBeLessThanOperand { get; }
        string MessageTemplateMustBeLessThanOrEqualToOperand { get; }
        string MessageTemplateMustNotBeEqualToOperand { get; }
    }
    public interface IModelMessageTemplateRuleStringComparison : IModelMessageTemplateRuleCollectionProperty {
        string MessageTemplateMustBeEqual { get; }
        string MessageTemplateMustNotBeEqual { get; }
        string MessageTemplateMustContain { get; }
        string MessageTemplateMustBeginWith { get; }
        string MessageTemplateMustEndWith { get; }
    }
    public interface IModelMessageTemplateRuleRegularExpression : IModelMessageTemplateRuleCollectionProperty {
        string MessageTemplateMustMatchPattern { get; }
    }
    public interface IModelMessageTemplateRuleUniqueValue : IModelMessageTemplateRuleCollectionProperty {
        string MessageTemplateMustBeUnique { get; }
    }
    public interface IModelMessageTemplateRuleCombinationOfPropertiesIsUnique : IModelMessageTemplateRuleCollectionProperty {
        string MessageTemplateCombinationOfPropertiesMustBeUnique { get; }
    }
    public interface IModelValidationDefaultErrorMessageTemplatesExtender : IModelNode {
        IModelMessageTemplateRuleBase RuleBase { get; }
        IModelMessageTemplateRuleCollectionProperty RuleCollectionProperty { get; }
        IModelMessageTemplateRuleValueComparison RuleValueComparison { get; }
        IModelMessageTemplateRuleStringComparison RuleStringComparison { get; }
        IModelMessageTemplateRuleRegularExpression RuleRegularExpression { get; }
        IModelMessageTemplateRuleUniqueValue RuleUniqueValue { get; }
        IModelMessageTemplateRuleCombinationOfPropertiesIsUnique RuleCombinationOfPropertiesIsUnique { get; }
    }
}
