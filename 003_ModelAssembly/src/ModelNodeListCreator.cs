/*
 * Declares the XAF Application Model nodes that hold the default error-message templates for
 * validation rules, one node interface per rule kind. Each node interface derives from IModelNode,
 * and its string properties are editable settings whose fallback text comes from their
 * DefaultValue attribute. The interfaces form an inheritance chain, so a node for a specific rule
 * also carries every template of its ancestors.
 * IModelValidationDefaultErrorMessageTemplatesExtender gathers one child node of each kind under a
 * single set of getters, so all templates can be reached from one place.
 */
using DevExpress.ExpressApp.Model;
using System.ComponentModel;

#region Interfaces
/// <summary>
/// Root of the template hierarchy: every other template interface here derives from it, directly or
/// through IModelMessageTemplateRuleCollectionProperty, so these two "not checked" messages exist
/// on every rule node. Because it derives from IModelNode, the XAF model supplies the
/// implementation rather than a hand-written class.
/// </summary>
[Description("Defines common templates for the messages displayed when validation rules are broken.")]
public interface IModelMessageTemplateRuleBase : IModelNode
{
    /// <summary>
    /// The backslash-escaped quotes become literal quote marks around the substituted rule id, so
    /// for a rule with Id "R1" the text reads The "R1" rule was not checked because one of the
    /// target properties is empty.
    /// </summary>
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
    [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
    [Localizable(true)]
    string MessageTemplateSkipNullOrEmptyValues { get; set; }
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
    [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
    [Localizable(true)]
    string MessageTemplateTargetDoesNotSatisfyTargetCriteria { get; set; }
}
/// <summary>
/// Adds the collection-specific texts and is the base of every rule interface below except
/// IModelMessageTemplateRuleNavigationPermission, which derives straight from
/// IModelMessageTemplateRuleBase and so lacks these two properties.
/// </summary>
[Description("Defines common templates for the messages displayed when validation rules applied to collection properties are broken.")]
public interface IModelMessageTemplateRuleCollectionProperty : IModelMessageTemplateRuleBase
{
    [Category("Format")]
    [Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
    [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
    [Localizable(true)]
    string MessageTemplateTargetDoesNotSatisfyCollectionCriteria { get; set; }
    /// <summary>
    /// Unlike the other templates, this one is an addition to another message rather than a full
    /// sentence: it names the collection as
    /// {TargetCollectionOwnerType}.{TargetCollectionPropertyName}, and it only says anything when
    /// the rule targets collection elements.
    /// </summary>
    [Category("Format")]
    [Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
    [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
    [Localizable(true)]
    string MessageTemplateCollectionValidationMessageSuffix { get; set; }
}
/// <summary>
/// Carries one template of its own; all others come from the two base interfaces.
/// </summary>
[Description("Defines templates for the messages displayed when RuleFromBoolProperty validation rules are broken.")]
public interface IModelMessageTemplateRuleFromBoolProperty : IModelMessageTemplateRuleCollectionProperty
{
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    [DefaultValue("\"{TargetPropertyName}\" must be set to true.")]
    [Localizable(true)]
    string MessageTemplateMustBeTrue { get; set; }
}
/// <summary>
/// Same shape as the bool-property node: a single rule-specific template on top of the inherited
/// collection and skip messages.
/// </summary>
[Description("Defines templates for the messages displayed when RuleRequiredField validation rules are broken.")]
public interface IModelMessageTemplateRuleRequiredField : IModelMessageTemplateRuleCollectionProperty
{
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    [DefaultValue("\"{TargetPropertyName}\" must not be empty.")]
    [Localizable(true)]
    string MessageTemplateMustNotBeEmpty { get; set; }
}
/// <summary>
/// Its template needs three values: {TargetPropertyName}, {MinimumValue} and {MaximumValue}. With
/// "Age", 18 and 65 it would read "Age" must be within the "18" and "65" range, boundaries are
/// included, so both bounds count as valid.
/// </summary>
[Description("Defines templates for the messages displayed when RuleRange validation rules are broken.")]
public interface IModelMessageTemplateRuleRange : IModelMessageTemplateRuleCollectionProperty
{
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    [DefaultValue("\"{TargetPropertyName}\" must be within the \"{MinimumValue}\" and \"{MaximumValue}\" range, boundaries are included.")]
    [Localizable(true)]
    string MessageTemplateMustBeInRange { get; set; }
}
/// <summary>
/// Holds one template per comparison operator, six in all. Which one applies depends on the rule's
/// operator type, and every one of them uses {TargetPropertyName} and {RightOperand}.
/// </summary>
[Description("Defines templates for the messages displayed when RuleValueComparison validation rules are broken.")]
public interface IModelMessageTemplateRuleValueComparison : IModelMessageTemplateRuleCollectionProperty
{
    /// <summary>
    /// For example, with TargetPropertyName "Total" and RightOperand "0" this gives "Total" must be
    /// equal to "0".
    /// </summary>
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is set to ValueComparisonType.Equals.")]
    [DefaultValue("\"{TargetPropertyName}\" must be equal to \"{RightOperand}\".")]
    [Localizable(true)]
    string MessageTemplateMustBeEqualToOperand { get; set; }
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is set to ValueComparisonType.GreaterThan.")]
    [DefaultValue("\"{TargetPropertyName}\" must be greater than \"{RightOperand}\".")]
    [Localizable(true)]
    string MessageTemplateMustBeGreaterThanOperand { get; set; }
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is set to ValueComparisonType.GreaterThanOrEqual.")]
    [DefaultValue("\"{TargetPropertyName}\" must be greater than or equal to \"{RightOperand}\".")]
    [Localizable(true)]
    string MessageTemplateMustBeGreaterThanOrEqualToOperand { get; set; }
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is set to ValueComparisonType.LessThan.")]
    [DefaultValue("\"{TargetPropertyName}\" must be less than \"{RightOperand}\".")]
    [Localizable(true)]
    string MessageTemplateMustBeLessThanOperand { get; set; }
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is set to ValueComparisonType.LessThanOrEqual.")]
    [DefaultValue("\"{TargetPropertyName}\" must be less than or equal to \"{RightOperand}\".")]
    [Localizable(true)]
    string MessageTemplateMustBeLessThanOrEqualToOperand { get; set; }
    /// <summary>
    /// The inverse of the Equals template above. Changing the wording of one usually means checking
    /// the other so the pair stays consistent.
    /// </summary>
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is set to ValueComparisonType.NotEquals.")]
    [DefaultValue("\"{TargetPropertyName}\" must not be equal to \"{RightOperand}\".")]
    [Localizable(true)]
    string MessageTemplateMustNotBeEqualToOperand { get; set; }
}
/// <summary>
/// Five operator-specific templates, each built from {TargetPropertyName} and {OperandValue}. Note
/// that this node uses OperandValue where the value-comparison node uses RightOperand, so
/// placeholders cannot be copied between the two nodes unchanged.
/// </summary>
[Description("Defines templates for the messages displayed when RuleStringComparison validation rules are broken.")]
public interface IModelMessageTemplateRuleStringComparison : IModelMessageTemplateRuleCollectionProperty
{
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the StringComparisonType.Contains.")]
    [DefaultValue("\"{TargetPropertyName}\" must contain \"{OperandValue}\".")]
    [Localizable(true)]
    string MessageTemplateMustContain { get; set; }
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleStringComparisonProperties.OperatorType is set to StringComparisonType.StartsWith.")]
    [DefaultValue("\"{TargetPropertyName}\" must begin with \"{OperandValue}\".")]
    [Localizable(true)]
    string MessageTemplateMustBeginWith { get; set; }
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleStringComparisonProperties.OperatorType is set to StringComparisonType.EndsWith.")]
    [DefaultValue("\"{TargetPropertyName}\" must end with \"{OperandValue}\".")]
    [Localizable(true)]
    string MessageTemplateMustEndWith { get; set; }
    /// <summary>
    /// Word-for-word close to MessageTemplateMustBeEqualToOperand on the value-comparison node, but
    /// it uses {OperandValue}, so the two are separate settings and need to be edited separately.
    /// </summary>
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleStringComparisonProperties.OperatorType is set to StringComparisonType.Equals.")]
    [DefaultValue("\"{TargetPropertyName}\" must be equal to \"{OperandValue}\".")]
    [Localizable(true)]
    string MessageTemplateMustBeEqual { get; set; }
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleStringComparisonProperties.OperatorType is set to StringComparisonType.NotEquals.")]
    [DefaultValue("\"{TargetPropertyName}\" must not be equal to \"{OperandValue}\".")]
    [Localizable(true)]
    string MessageTemplateMustNotBeEqual { get; set; }
}
/// <summary>
/// The {Pattern} placeholder is inserted into the message as text inside quotes, so the user sees
/// the raw expression.
/// </summary>
[Description("Defines templates for the messages displayed when RuleRegularExpression validation rules are broken.")]
public interface IModelMessageTemplateRuleRegularExpression : IModelMessageTemplateRuleCollectionProperty
{
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    [DefaultValue("\"{TargetPropertyName}\" must match the following pattern: \"{Pattern}\".")]
    [Localizable(true)]
    string MessageTemplateMustMatchPattern { get; set; }
}
/// <summary>
/// Refers to {TargetObject} rather than a property name, because the criteria apply to the whole
/// object, not to one of its members.
/// </summary>
[Description("Defines templates for the messages displayed when RuleCriteria validation rules are broken.")]
public interface IModelMessageTemplateRuleCriteria : IModelMessageTemplateRuleCollectionProperty
{
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    [DefaultValue("The \"{TargetObject}\" object must satisfy the following criteria: \"{Criteria}\".")]
    [Localizable(true)]
    string MessageTemplateMustSatisfyCriteria { get; set; }
}
/// <summary>
/// Intermediate base for the rules that search other objects. It adds only the lead-in text for a
/// list of found objects, which the four interfaces below inherit along with the collection and
/// skip templates.
/// </summary>
[Description("Defines common templates for the messages displayed when object searching validation rules are broken.")]
public interface IModelMessageTemplateRuleSearchObject : IModelMessageTemplateRuleCollectionProperty
{
    /// <summary>
    /// The default ends with a colon and a trailing space, so whatever list is appended follows
    /// directly on the same line.
    /// </summary>
    [Category("Format")]
    [Description("Specifies the text that is displayed before the list of found objects (see RuleSearchObjectProperties.FoundObjectMessageFormat).")]
    [DefaultValue("The following objects are found: ")]
    [Localizable(true)]
    string MessageTemplateFoundObjects { get; set; }
}
/// <summary>
/// Uses the rule's {Criteria} to describe which objects must exist; no target property appears in
/// the message.
/// </summary>
[Description("Defines templates for the messages displayed when RuleObjectExists validation rules are broken.")]
public interface IModelMessageTemplateRuleObjectExists : IModelMessageTemplateRuleSearchObject
{
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    [DefaultValue("The objects that satisfy the \"{Criteria}\" criteria must exist.")]
    [Localizable(true)]
    string MessageTemplateMustExist { get; set; }
}
[Description("Defines templates for the messages displayed when RuleUniqueValue validation rules are broken.")]
public interface IModelMessageTemplateRuleUniqueValue : IModelMessageTemplateRuleSearchObject
{
    /// <summary>
    /// {TargetPropertyName} appears twice in this default, so both occurrences receive the same
    /// value.
    /// </summary>
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    [DefaultValue("There is an object with the same value specified for \"{TargetPropertyName}\". \"{TargetPropertyName}\" values must be unique.")]
    [Localizable(true)]
    string MessageTemplateMustBeUnique { get; set; }
}
/// <summary>
/// Like the criteria node, it speaks of the whole {TargetObject}, since being referenced is a
/// property of the object itself.
/// </summary>
[Description("Defines templates for the messages displayed when RuleIsReferenced validation rules are broken.")]
public interface IModelMessageTemplateRuleIsReferenced : IModelMessageTemplateRuleSearchObject
{
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    [DefaultValue("The \"{TargetObject}\" object must be referenced.")]
    [Localizable(true)]
    string MessageTemplateMustBeReferenced { get; set; }
}
[Description("Defines templates for the messages displayed when RuleCombinationOfPropertiesIsUnique validation rules are broken.")]
public interface IModelMessageTemplateRuleCombinationOfPropertiesIsUnique : IModelMessageTemplateRuleSearchObject
{
    /// <summary>
    /// {FormattedTargetProperties} is not wrapped in quotes, unlike most placeholders here, so any
    /// quoting or separators must already be part of the value put in its place.
    /// </summary>
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    [DefaultValue("Combination of the following properties must be unique: {FormattedTargetProperties}.")]
    [Localizable(true)]
    string MessageTemplateCombinationOfPropertiesMustBeUnique { get; set; }
}
/// <summary>
/// Derives directly from IModelMessageTemplateRuleBase, so this node has the two "not checked"
/// templates but no collection templates.
/// </summary>
[Description("Defines templates for the messages displayed when RuleNavigationPermission validation rules are broken.")]
public interface IModelMessageTemplateRuleNavigationPermission : IModelMessageTemplateRuleBase
{
    /// <summary>
    /// Unlike the named placeholders elsewhere, this template uses positional {0} and {1}, so
    /// whatever fills it must supply values by index: the denied navigation items first, then the
    /// target types. {1} sits right after the colon with no space, so any leading space or line
    /// break has to come from the substituted value.
    /// </summary>
    [Category("Format")]
    [Description("")]
    [DefaultValue("You denied access to the following Navigation Items: {0}. The Read operations for the corresponding types are not denied explicitly. To avoid unauthorized access to objects of these types, make sure the permissions for the following Target Types are correct:{1}")]
    [Localizable(true)]
    string MessageTemplateNavigationPermission { get; set; }
}
[Description("Defines templates for the messages displayed when RuleUserNameFormatIsCorrect validation rules are broken.")]
public interface IModelMessageTemplateRuleUserNameFormatIsCorrect : IModelMessageTemplateRuleCollectionProperty
{
    /// <summary>
    /// Uses positional {0} for the expected username format. The sibling template below has no
    /// placeholder at all, so it is shown exactly as stored.
    /// </summary>
    [Category("Format")]
    [Description("")]
    [DefaultValue("The username does not match the current tenant. The username must follow the following format: '{0}'.")]
    [Localizable(true)]
    string MessageTemplateUserNameDoesNotMatchTheCurrentTenant { get; set; }
    [Category("Format")]
    [Description("")]
    [DefaultValue("Invalid username format: the username cannot include the tenant name as its substring.")]
    [Localizable(true)]
    string MessageTemplateUserNameCannotIncludeTenantName { get; set; }
}

/// <summary>
/// Groups one template node per rule kind, sixteen in total. It has no base interface of its own.
/// The getters are read-only, which fits the XAF pattern for child nodes: the model creates each
/// child rather than having code assign it.
/// </summary>
public interface IModelValidationDefaultErrorMessageTemplatesExtender {
    /// <summary>
    /// Because RuleBase and RuleCollectionProperty are exposed alongside the derived nodes, each
    /// shared template also appears once here in its own node, besides being inherited by every
    /// rule-specific node.
    /// </summary>
    IModelMessageTemplateRuleBase RuleBase { get; }
    IModelMessageTemplateRuleCollectionProperty RuleCollectionProperty { get; }
    IModelMessageTemplateRuleRequiredField RuleRequiredField { get; }
    IModelMessageTemplateRuleFromBoolProperty RuleFromBoolProperty { get; }
    IModelMessageTemplateRuleRange RuleRange { get; }
    IModelMessageTemplateRuleValueComparison RuleValueComparison { get; }
    IModelMessageTemplateRuleStringComparison RuleStringComparison { get; }
    IModelMessageTemplateRuleRegularExpression RuleRegularExpression { get; }
    IModelMessageTemplateRuleCriteria RuleCriteria { get; }
    /// <summary>
    /// RuleSearchObject exposes the shared found-objects lead-in, while the four search-based nodes
    /// that follow each carry their own inherited copy of it.
    /// </summary>
    IModelMessageTemplateRuleSearchObject RuleSearchObject { get; }
    IModelMessageTemplateRuleObjectExists RuleObjectExists { get; }
    IModelMessageTemplateRuleUniqueValue RuleUniqueValue { get; }
    IModelMessageTemplateRuleIsReferenced RuleIsReferenced { get; }
    IModelMessageTemplateRuleCombinationOfPropertiesIsUnique RuleCombinationOfPropertiesIsUnique { get; }
    /// <summary>
    /// This node's type derives only from IModelMessageTemplateRuleBase, so unlike the nodes around
    /// it, it does not have the collection-related templates.
    /// </summary>
    IModelMessageTemplateRuleNavigationPermission RuleNavigationPermission { get; }
    IModelMessageTemplateRuleUserNameFormatIsCorrect RuleUserNameFormatIsCorrect { get; }
}

#endregion

/// <summary>
/// Declares no members, so nothing in this file calls into it or relies on its state.
/// </summary>
public class ModelNodeListCreator { }
