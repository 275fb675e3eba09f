/*
 * Defines an application-model node that holds the settings of a string comparison validation
 * rule: the comparison operator, the operand text, case handling, one message template per
 * operator, and the target property, collection, type, context and criteria settings shared with
 * other rules. InitializeNodeInfo registers every value under a string key with its type and, for
 * some, a fixed default or a calculator delegate. Each calculator is a static adapter that casts
 * the node back to this class and calls an instance method, which reads the matching template from
 * the model root's validation error message templates for string comparison rules, so an unset
 * template follows the application-wide one. Every property reads and writes its value by the same
 * key string used at registration, and three setters first pass the new value to a shared logic
 * helper.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using DevExpress.ExpressApp.Validation;
using DevExpress.Persistent.Validation;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.Utils;
namespace DevExpress.ExpressApp.Validation {
    /// <summary>
    /// Implements the string comparison, property value, collection property and base rule
    /// interfaces, so code that works through any of them can use this node. All state lives in the
    /// node's value storage, keyed by name; the class declares no fields of its own.
    /// </summary>
    public class ModelRuleStringComparison : ModelNode, IModelRuleStringComparison, IModelRuleBase, IModelNode, IRuleStringComparisonProperties, IRulePropertyValueProperties, IRuleCollectionPropertyProperties, IRuleBaseProperties {
        /// <summary>
        /// Factory whose signature matches ModelNode creation; it only constructs the node, and any
        /// defaults come from the values registered in InitializeNodeInfo.
        /// </summary>
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelRuleStringComparison(nodeInfo, nodeId);
        }
        /// <summary>
        /// Registers each value the properties use. The key strings here must stay identical to the
        /// literals in the getters and setters, or a property would read a value that was never
        /// registered. The third argument is true exactly for the values whose properties carry
        /// Localizable(true).
        /// </summary>
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            // No default is registered for OperatorType or IgnoreCase, so neither has a value
            // supplied from here.
            nodeInfo.AddValueInfo("OperatorType", typeof(StringComparisonType), false, false, "", "");
            nodeInfo.AddValueInfo("OperandValue", typeof(string), true, false, "", "");
            // OperandValue gets a fixed literal default, the same literal given in its
            // DefaultValue attribute.
            nodeInfo.AddDefaultValue("OperandValue", ((object)(@"")));
            nodeInfo.AddValueInfo("IgnoreCase", typeof(bool), false, false, "", "");
            nodeInfo.AddValueInfo("MessageTemplateMustContain", typeof(string), true, false, "", "");
            // A calculator delegate is used instead of a constant, so the default is looked up
            // from the model root each time it is needed and tracks later edits to the global
            // template.
            nodeInfo.AddDefaultValue("MessageTemplateMustContain", new ModelValueDefaultCalculator(GetMessageTemplateMustContainDefaultValue), null);
            nodeInfo.AddValueInfo("MessageTemplateMustBeginWith", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustBeginWith", new ModelValueDefaultCalculator(GetMessageTemplateMustBeginWithDefaultValue), null);
            nodeInfo.AddValueInfo("MessageTemplateMustEndWith", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustEndWith", new ModelValueDefaultCalculator(GetMessageTemplateMustEndWithDefaultValue), null);
            nodeInfo.AddValueInfo("MessageTemplateMustBeEqual", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustBeEqual", new ModelValueDefaultCalculator(GetMessageTemplateMustBeEqualDefaultValue), null);
            nodeInfo.AddValueInfo("MessageTemplateMustNotBeEqual", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustNotBeEqual", new ModelValueDefaultCalculator(GetMessageTemplateMustNotBeEqualDefaultValue), null);
            nodeInfo.AddValueInfo("TargetPropertyName", typeof(string), false, false, "", "");
            // The last argument is the assembly-qualified name of the converter type; it is the
            // same string as the TypeConverter attribute on TargetCollectionOwnerType, and the two
            // must be changed together.
            nodeInfo.AddValueInfo("TargetCollectionOwnerType", typeof(Type), false, false, "", "DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("TargetCollectionPropertyName", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue), null);
            nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue), null);
            nodeInfo.AddValueInfo("Name", typeof(string), true, false, "", "");
            // The Name default is computed by RuleBasePropertiesLogic.Get_Name from this node
            // instead of being stored.
            nodeInfo.AddDefaultValue("Name", new ModelValueDefaultCalculator(GetNameDefaultValue), null);
            nodeInfo.AddValueInfo("CustomMessageTemplate", typeof(string), true, false, "", "");
            // TargetType uses a converter from the validation base assembly, again written out as
            // the same string as the property's TypeConverter attribute.
            nodeInfo.AddValueInfo("TargetType", typeof(Type), false, false, "", "DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("ResultType", typeof(ValidationResultType), false, false, "", "");
            // ResultType defaults to ValidationResultType.Error, matching its DefaultValue
            // attribute.
            nodeInfo.AddDefaultValue("ResultType", ((object)(ValidationResultType.Error)));
            nodeInfo.AddValueInfo("TargetContextIDs", typeof(string), false, false, "", "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("InvertResult", typeof(bool), false, false, "", "");
            // InvertResult defaults to false and SkipNullOrEmptyValues to true; both match the
            // DefaultValue attributes on the properties.
            nodeInfo.AddDefaultValue("InvertResult", ((object)(false)));
            nodeInfo.AddValueInfo("SkipNullOrEmptyValues", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("SkipNullOrEmptyValues", ((object)(true)));
            nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), null);
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), null);
            // TargetCriteria has neither a default nor a converter here; its criteria editor is
            // attached only through the property's Editor attribute.
            nodeInfo.AddValueInfo("TargetCriteria", typeof(string), false, false, "", "");
        }
        /// <summary>
        /// Static adapter with the ModelValueDefaultCalculator shape, taking a plain ModelNode. The
        /// cast throws InvalidCastException if the delegate is ever called with a node of another
        /// type.
        /// </summary>
        public static object GetMessageTemplateMustContainDefaultValue(ModelNode node) {
            return ((ModelRuleStringComparison)node).GetMessageTemplateMustContainDefaultValue();
        }
        /// <summary>
        /// Walks from the model root: the root cast to IModelApplicationValidation, then
        /// Validation.ErrorMessageTemplates cast to the extender interface, then its
        /// RuleStringComparison node, then the template. Any cast that fails throws, so this
        /// requires a root that exposes validation settings.
        /// </summary>
        private object GetMessageTemplateMustContainDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleStringComparison.MessageTemplateMustContain;
        }
        /// <summary>
        /// Adapter for the begins-with template, same pattern as the contains adapter above.
        /// </summary>
        public static object GetMessageTemplateMustBeginWithDefaultValue(ModelNode node) {
            return ((ModelRuleStringComparison)node).GetMessageTemplateMustBeginWithDefaultValue();
        }
        /// <summary>
        /// Returns the application-wide begins-with template through the same chain from the root.
        /// </summary>
        private object GetMessageTemplateMustBeginWithDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleStringComparison.MessageTemplateMustBeginWith;
        }
        /// <summary>
        /// Adapter for the ends-with template.
        /// </summary>
        public static object GetMessageTemplateMustEndWithDefaultValue(ModelNode node) {
            return ((ModelRuleStringComparison)node).GetMessageTemplateMustEndWithDefaultValue();
        }
        /// <summary>
        /// Returns the application-wide ends-with template.
        /// </summary>
        private object GetMessageTemplateMustEndWithDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleStringComparison.MessageTemplateMustEndWith;
        }
        /// <summary>
        /// Adapter for the equality template.
        /// </summary>
        public static object GetMessageTemplateMustBeEqualDefaultValue(ModelNode node) {
            return ((ModelRuleStringComparison)node).GetMessageTemplateMustBeEqualDefaultValue();
        }
        /// <summary>
        /// Returns the application-wide equality template.
        /// </summary>
        private object GetMessageTemplateMustBeEqualDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleStringComparison.MessageTemplateMustBeEqual;
        }
        /// <summary>
        /// Adapter for the not-equal template.
        /// </summary>
        public static object GetMessageTemplateMustNotBeEqualDefaultValue(ModelNode node) {
            return ((ModelRuleStringComparison)node).GetMessageTemplateMustNotBeEqualDefaultValue();
        }
        /// <summary>
        /// Returns the application-wide not-equal template.
        /// </summary>
        private object GetMessageTemplateMustNotBeEqualDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleStringComparison.MessageTemplateMustNotBeEqual;
        }
        /// <summary>
        /// Adapter for the template used when the object is outside the target collection.
        /// </summary>
        public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node) {
            return ((ModelRuleStringComparison)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
        }
        /// <summary>
        /// The extra cast to IModelMessageTemplateRuleCollectionProperty is needed because the
        /// collection templates are reached through that interface rather than through the string
        /// comparison templates node's own type.
        /// </summary>
        private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
            return ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleStringComparison).MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
        }
        /// <summary>
        /// Adapter for the collection message suffix.
        /// </summary>
        public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node) {
            return ((ModelRuleStringComparison)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
        }
        /// <summary>
        /// Reads the suffix through the same collection-template interface cast as the method
        /// above.
        /// </summary>
        private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
            return ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleStringComparison).MessageTemplateCollectionValidationMessageSuffix;
        }
        /// <summary>
        /// Adapter for the Name default.
        /// </summary>
        public static object GetNameDefaultValue(ModelNode node) {
            return ((ModelRuleStringComparison)node).GetNameDefaultValue();
        }
        /// <summary>
        /// Passes this node to the shared rule logic, which derives the name, so the result can
        /// depend on other values already set on the node.
        /// </summary>
        private object GetNameDefaultValue() {
            return RuleBasePropertiesLogic.Get_Name(this);
        }
        /// <summary>
        /// Adapter for the skipped-empty-values template.
        /// </summary>
        public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
            return ((ModelRuleStringComparison)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
        }
        /// <summary>
        /// Casts the global templates node to IModelMessageTemplateRuleBase, the interface that
        /// exposes the base rule templates.
        /// </summary>
        private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
            return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleStringComparison).MessageTemplateSkipNullOrEmptyValues;
        }
        /// <summary>
        /// Adapter for the target-criteria template.
        /// </summary>
        public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
            return ((ModelRuleStringComparison)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
        }
        /// <summary>
        /// Same base-template cast as above, returning the template used when the target criteria
        /// are not met.
        /// </summary>
        private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
            return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleStringComparison).MessageTemplateTargetDoesNotSatisfyTargetCriteria;
        }
        /// <summary>
        /// Passes the node info and id to ModelNode unchanged; no values are set here.
        /// </summary>
        public ModelRuleStringComparison(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
        }
        /// <summary>
        /// Selects which comparison applies and therefore which of the five MessageTemplateMust
        /// properties is relevant.
        /// </summary>
        [Category("Data")]
        [Description("Specifies the operator type that must be used when comparing string values.")]
        public StringComparisonType OperatorType {
            get {
                return GetValue<StringComparisonType>("OperatorType");
            }
            set {
                SetValue<StringComparisonType>("OperatorType", value);
            }
        }
        [Localizable(true)]
        [DefaultValue("")]
        [Category("Data")]
        [Description("Specifies the value which the property value is compared with.")]
        public string OperandValue {
            get {
                return GetValue<string>("OperandValue");
            }
            set {
                SetValue<string>("OperandValue", value);
            }
        }
        [Category("Behavior")]
        [Description("Specifies whether to perform a case-sensitive string comparison.")]
        public bool IgnoreCase {
            get {
                return GetValue<bool>("IgnoreCase");
            }
            set {
                SetValue<bool>("IgnoreCase", value);
            }
        }
        /// <summary>
        /// The DefaultValue attribute shows a literal, but the value actually used when unset comes
        /// from the calculator registered in InitializeNodeInfo. The template names other rule
        /// values in braces, such as TargetPropertyName and OperandValue.
        /// </summary>
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must contain \"{OperandValue}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the StringComparisonType.Contains.")]
        public string MessageTemplateMustContain {
            get {
                return GetValue<string>("MessageTemplateMustContain");
            }
            set {
                SetValue<string>("MessageTemplateMustContain", value);
            }
        }
        /// <summary>
        /// Template for the StartsWith operator; its unset value comes from the global templates,
        /// like the contains template.
        /// </summary>
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must begin with \"{OperandValue}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleStringComparisonProperties.OperatorType is set to StringComparisonType.StartsWith.")]
        public string MessageTemplateMustBeginWith {
            get {
                return GetValue<string>("MessageTemplateMustBeginWith");
            }
            set {
                SetValue<string>("MessageTemplateMustBeginWith", value);
            }
        }
        /// <summary>
        /// Template for the EndsWith operator; the unset value is again taken from the global
        /// templates.
        /// </summary>
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must end with \"{OperandValue}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleStringComparisonProperties.OperatorType is set to StringComparisonType.EndsWith.")]
        public string MessageTemplateMustEndWith {
            get {
                return GetValue<string>("MessageTemplateMustEndWith");
            }
            set {
                SetValue<string>("MessageTemplateMustEndWith", value);
            }
        }
        /// <summary>
        /// Template for the Equals operator.
        /// </summary>
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must be equal to \"{OperandValue}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleStringComparisonProperties.OperatorType is set to StringComparisonType.Equals.")]
        public string MessageTemplateMustBeEqual {
            get {
                return GetValue<string>("MessageTemplateMustBeEqual");
            }
            set {
                SetValue<string>("MessageTemplateMustBeEqual", value);
            }
        }
        /// <summary>
        /// Template for the NotEquals operator.
        /// </summary>
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must not be equal to \"{OperandValue}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleStringComparisonProperties.OperatorType is set to StringComparisonType.NotEquals.")]
        public string MessageTemplateMustNotBeEqual {
            get {
                return GetValue<string>("MessageTemplateMustNotBeEqual");
            }
            set {
                SetValue<string>("MessageTemplateMustNotBeEqual", value);
            }
        }
        /// <summary>
        /// Names the property on the target type whose value is compared.
        /// </summary>
        [Category("Data")]
        [Description("Specifies the property which must satisfy the Validation Rule.")]
        public string TargetPropertyName {
            get {
                return GetValue<string>("TargetPropertyName");
            }
            set {
                // The helper runs before the value is stored, so it sees the node still holding
                // the old value along with the new one; moving it after SetValue would change what
                // it observes.
                RulePropertyValuePropertiesLogic.BeforeSet_TargetPropertyName(this, value);
                SetValue<string>("TargetPropertyName", value);
            }
        }
        /// <summary>
        /// The TypeConverter string must match the converter name registered for this key in
        /// InitializeNodeInfo.
        /// </summary>
        [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Category("Data")]
        [Description("If the Validation Rule is applied to a collection property, specifies the type in which the collection property is declared.")]
        public Type TargetCollectionOwnerType {
            get {
                return GetValue<Type>("TargetCollectionOwnerType");
            }
            set {
                SetValue<Type>("TargetCollectionOwnerType", value);
            }
        }
        /// <summary>
        /// Names the collection whose elements the rule checks; used together with
        /// TargetCollectionOwnerType.
        /// </summary>
        [Category("Data")]
        [Description("Specifies the collection property for which the current Validation Rule will be checked.")]
        public string TargetCollectionPropertyName {
            get {
                return GetValue<string>("TargetCollectionPropertyName");
            }
            set {
                // As with TargetPropertyName, the shared helper is called with the new value
                // before it is stored.
                RuleCollectionPropertyPropertiesLogic.BeforeSet_TargetCollectionPropertyName(this, value);
                SetValue<string>("TargetCollectionPropertyName", value);
            }
        }
        /// <summary>
        /// Its braces reference Id, TargetCollectionOwnerType and TargetCollectionPropertyName; the
        /// real default comes from the global collection templates.
        /// </summary>
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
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
        /// Suffix text for collection rules; its unset value also comes from the global collection
        /// templates.
        /// </summary>
        [Localizable(true)]
        [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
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
        /// No DefaultValue attribute is given because the default is computed by
        /// GetNameDefaultValue rather than fixed.
        /// </summary>
        [Localizable(true)]
        [Description("Specifies the name of the Validation Rule.")]
        public string Name {
            get {
                return GetValue<string>("Name");
            }
            set {
                SetValue<string>("Name", value);
            }
        }
        /// <summary>
        /// No default or calculator is registered, so this stays unset until assigned.
        /// </summary>
        [Localizable(true)]
        [Category("Format")]
        [Description("Specifies custom informational text displayed in a validation error message for a broken Validation Rule instead of the default message templates specified in the MessageTemplate… properties.")]
        public string CustomMessageTemplate {
            get {
                return GetValue<string>("CustomMessageTemplate");
            }
            set {
                SetValue<string>("CustomMessageTemplate", value);
            }
        }
        /// <summary>
        /// RefreshProperties.All tells property grids to reload every property after a change,
        /// since other values, Name among them, can be derived from the target type.
        /// </summary>
        [TypeConverter("DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Category("Data")]
        [RefreshProperties(RefreshProperties.All)]
        [Description("Specifies the type of the object for which the Validation Rule will be checked.")]
        public Type TargetType {
            get {
                return GetValue<Type>("TargetType");
            }
            set {
                // The shared helper receives the new type before it is stored, matching the order
                // used by the other two guarded setters.
                RuleBasePropertiesLogic.BeforeSet_TargetType(this, value);
                SetValue<Type>("TargetType", value);
            }
        }
        /// <summary>
        /// Defaults to Error through both the attribute and the registered default.
        /// </summary>
        [Category("Behavior")]
        [DefaultValue(ValidationResultType.Error)]
        public ValidationResultType ResultType {
            get {
                return GetValue<ValidationResultType>("ResultType");
            }
            set {
                SetValue<ValidationResultType>("ResultType", value);
            }
        }
        /// <summary>
        /// Context identifiers are held as one string; the converter named here is the same one
        /// registered for this key.
        /// </summary>
        [Category("Behavior")]
        [TypeConverter("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Description("Specifies the Contexts for checking the current Validation Rule.")]
        public string TargetContextIDs {
            get {
                return GetValue<string>("TargetContextIDs");
            }
            set {
                SetValue<string>("TargetContextIDs", value);
            }
        }
        /// <summary>
        /// Default false, registered in InitializeNodeInfo and mirrored by the attribute.
        /// </summary>
        [DefaultValue(false)]
        [Category("Behavior")]
        [Description("Specifies whether the Validation Rule is applied directly.")]
        public bool InvertResult {
            get {
                return GetValue<bool>("InvertResult");
            }
            set {
                SetValue<bool>("InvertResult", value);
            }
        }
        /// <summary>
        /// Default true, so empty targets are skipped unless this is turned off; the template below
        /// covers that skip.
        /// </summary>
        [DefaultValue(true)]
        [Category("Behavior")]
        [Description("Specifies whether the Validation Rule is checked for the properties that are set to null (Nothing in VB), an empty string (for string type properties) or a minimal date (for DateTime type properties).")]
        public bool SkipNullOrEmptyValues {
            get {
                return GetValue<bool>("SkipNullOrEmptyValues");
            }
            set {
                SetValue<bool>("SkipNullOrEmptyValues", value);
            }
        }
        /// <summary>
        /// Used when a check is skipped because a target property is empty; the unset value comes
        /// from the global base templates.
        /// </summary>
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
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
        /// Used when the validated object fails TargetCriteria; the unset value comes from the same
        /// global base templates.
        /// </summary>
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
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
        /// <summary>
        /// The Editor attribute names its editor and base types as strings, so this class needs no
        /// compile-time reference to the assemblies that define them.
        /// </summary>
        [Category("Behavior")]
        [Description("Specifies the criteria that must be satisfied by the validated object to allow checking the Validation Rule.")]
        [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public string TargetCriteria {
            get {
                return GetValue<string>("TargetCriteria");
            }
            set {
                SetValue<string>("TargetCriteria", value);
            }
        }
    }
}
