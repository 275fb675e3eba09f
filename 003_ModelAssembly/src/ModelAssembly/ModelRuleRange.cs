/*
 * Describes one range validation rule as a model node whose settings live in the node's named
 * value store rather than in fields. InitializeNodeInfo registers each value name with its type,
 * an optional converter and an optional default; the properties below then read and write through
 * GetValue and SetValue using the same string names, so a name must match in both places. The
 * message template defaults are computed per call: calculator delegates go from the node's Root to
 * the application's validation error message templates and read the range-rule entry there.
 * Several setters run a static logic hook before storing, so the hook sees the previous stored
 * value.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Utils;
using DevExpress.ExpressApp.Validation;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Data.Filtering;
namespace ModelAssembly 
{
    /// <summary>
    /// Each public property corresponds to one value registered in InitializeNodeInfo; the property
    /// type must match the registered type, or the typed GetValue and SetValue calls will not line
    /// up with the stored value.
    /// </summary>
    public class ModelRuleRange : ModelNode, IModelRuleRange {
        /// <summary>
        /// Factory with the signature the node info expects for creating nodes; it only forwards to
        /// the constructor and keeps no state of its own.
        /// </summary>
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelRuleRange(nodeInfo, nodeId);
        }
        /// <summary>
        /// Registers the schema for this node type, so it must run on the node info before any
        /// property is read or written. Each value gets a name, a CLR type, two flags and a
        /// converter name, and then an optional default. Defaults come in two forms: constants for
        /// ResultType, InvertResult and SkipNullOrEmptyValues, and calculator delegates for the
        /// message templates and Name.
        /// </summary>
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            // The converter name passed here is the same one named by the TypeConverter attribute
            // on MinimumValue, and the same pairing holds for MaximumValue,
            // TargetCollectionOwnerType, TargetType and TargetContextIDs, so changing a converter
            // means changing both places.
            nodeInfo.AddValueInfo("MinimumValue", typeof(System.Object), false, false, "", "DevExpress.ExpressApp.Model.Core.InvariantDoubleStringConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("MinimumValueExpression", typeof(System.String), false, false, "", "");
            nodeInfo.AddValueInfo("MaximumValue", typeof(System.Object), false, false, "", "DevExpress.ExpressApp.Model.Core.InvariantDoubleStringConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("MaximumValueExpression", typeof(System.String), false, false, "", "");
            // The third argument is true for exactly the values whose properties carry
            // Localizable(true) below: the message templates, Name and CustomMessageTemplate.
            // Every other value passes false.
            nodeInfo.AddValueInfo("MessageTemplateMustBeInRange", typeof(System.String), true, false, "", "");
            // The default is a delegate rather than a constant, so the template is looked up when
            // it is needed. If the shared range-rule template is later changed to "Out of range",
            // this rule's default becomes "Out of range" too.
            nodeInfo.AddDefaultValue("MessageTemplateMustBeInRange", new ModelValueDefaultCalculator(GetMessageTemplateMustBeInRangeDefaultValue), null);
            nodeInfo.AddValueInfo("TargetPropertyName", typeof(System.String), false, false, "", "");
            nodeInfo.AddValueInfo("TargetCollectionOwnerType", typeof(System.Type), false, false, "", "DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("TargetCollectionPropertyName", typeof(System.String), false, false, "", "");
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue), null);
            nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue), null);
            // Name gets a computed default below, while CustomMessageTemplate, registered next,
            // has no default at all.
            nodeInfo.AddValueInfo("Name", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("Name", new ModelValueDefaultCalculator(GetNameDefaultValue), null);
            nodeInfo.AddValueInfo("CustomMessageTemplate", typeof(System.String), true, false, "", "");
            nodeInfo.AddValueInfo("TargetType", typeof(System.Type), false, false, "", "DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            // ResultType, InvertResult and SkipNullOrEmptyValues take constant defaults of Error,
            // false and true, which match the DefaultValue attributes on their properties.
            nodeInfo.AddValueInfo("ResultType", typeof(DevExpress.Persistent.Validation.ValidationResultType), false, false, "", "");
            nodeInfo.AddDefaultValue("ResultType", ValidationResultType.Error);
            nodeInfo.AddValueInfo("TargetContextIDs", typeof(System.String), false, false, "", "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("InvertResult", typeof(System.Boolean), false, false, "", "");
            nodeInfo.AddDefaultValue("InvertResult", false);
            nodeInfo.AddValueInfo("SkipNullOrEmptyValues", typeof(System.Boolean), false, false, "", "");
            nodeInfo.AddDefaultValue("SkipNullOrEmptyValues", true);
            nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), null);
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), null);
            nodeInfo.AddValueInfo("TargetCriteria", typeof(System.String), false, false, "", "");
            // The type is Nullable of Aggregate and no default is registered, so the value can be
            // left unset.
            nodeInfo.AddValueInfo("TargetCollectionAggregate", typeof(System.Nullable<DevExpress.Data.Filtering.Aggregate>), false, false, "", "");
        }
        /// <summary>
        /// Static entry point stored in the calculator delegate, which receives only a ModelNode.
        /// It casts to ModelRuleRange, so it throws InvalidCastException if it is ever attached to
        /// another node type; every other static Get...DefaultValue wrapper follows the same
        /// pattern.
        /// </summary>
        public static object GetMessageTemplateMustBeInRangeDefaultValue(ModelNode node) {
            return ((ModelRuleRange)node).GetMessageTemplateMustBeInRangeDefaultValue();
        }
        /// <summary>
        /// Follows Root to the application model, then Validation, then ErrorMessageTemplates, then
        /// its RuleRange entry, and returns that entry's template. Each cast throws if the root or
        /// the templates node does not implement the expected interface.
        /// </summary>
        private object GetMessageTemplateMustBeInRangeDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleRange.MessageTemplateMustBeInRange;
        }
        public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node) {
            return ((ModelRuleRange)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
        }
        private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
            // Same path as above, but the RuleRange entry is cast to the collection-property
            // template interface to reach the collection-criteria message, so that entry must
            // implement that interface as well.
            return ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleRange).MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
        }
        public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node) {
            return ((ModelRuleRange)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
        }
        private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
            // Reads the collection suffix template from the same shared entry, through the same
            // interface cast as above.
            return ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleRange).MessageTemplateCollectionValidationMessageSuffix;
        }
        public static object GetNameDefaultValue(ModelNode node) {
            return ((ModelRuleRange)node).GetNameDefaultValue();
        }
        /// <summary>
        /// The default name is not computed here but delegated to the shared rule-base logic, with
        /// this node passed in.
        /// </summary>
        private object GetNameDefaultValue() {
            return RuleBasePropertiesLogic.Get_Name(this);
        }
        public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
            return ((ModelRuleRange)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
        }
        private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
            // Reads the skip-null-or-empty template through the rule-base template interface on
            // the shared RuleRange entry.
            return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleRange).MessageTemplateSkipNullOrEmptyValues;
        }
        public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
            return ((ModelRuleRange)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
        }
        private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
            // Reads the target-criteria template from the same shared entry through the rule-base
            // interface.
            return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleRange).MessageTemplateTargetDoesNotSatisfyTargetCriteria;
        }
        /// <summary>
        /// Passes the node info and id straight to ModelNode; the values are not set here but come
        /// from the store and the registered defaults.
        /// </summary>
        public ModelRuleRange(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
        }
        [Category("Data")]
        [TypeConverter("DevExpress.ExpressApp.Model.Core.InvariantDoubleStringConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Description("Specifies the minimum value allowed for the property value.")]
        public object MinimumValue {
            // Typed as object and stored under "MinimumValue"; text conversion goes through the
            // converter named in the attribute above.
            get { return GetValue<object>("MinimumValue"); }
            set { SetValue<object>("MinimumValue", value); }
        }
        [Category("Data")]
        [Description("Specifies the expression whose value is treated as the minimum allowed property value.")]
        public string MinimumValueExpression {
            get { return GetValue<string>("MinimumValueExpression"); }
            // The logic hook runs first and the value is stored only afterwards, so the hook still
            // sees the old expression. If the hook throws, nothing is stored.
            set { RuleRangePropertiesLogic.BeforeSet_MinimumValueExpression(this, value); SetValue<string>("MinimumValueExpression", value); }
        }
        [Category("Data")]
        [TypeConverter("DevExpress.ExpressApp.Model.Core.InvariantDoubleStringConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Description("Specifies the maximum value allowed for the property value.")]
        public object MaximumValue {
            get { return GetValue<object>("MaximumValue"); }
            // Unlike the expression properties, this setter stores the value without calling a
            // hook.
            set { SetValue<object>("MaximumValue", value); }
        }
        [Category("Data")]
        [Description("Specifies the expression whose value is treated as the maximum allowed property value.")]
        public string MaximumValueExpression {
            get { return GetValue<string>("MaximumValueExpression"); }
            set { RuleRangePropertiesLogic.BeforeSet_MaximumValueExpression(this, value); SetValue<string>("MaximumValueExpression", value); }
        }
        /// <summary>
        /// The braces hold placeholder names, such as TargetPropertyName, MinimumValue and
        /// MaximumValue, which match properties of this rule.
        /// </summary>
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must be within the \"{MinimumValue}\" and \"{MaximumValue}\" range, boundaries are included.")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
        public string MessageTemplateMustBeInRange {
            // When no value of its own is stored, the getter goes through the calculator
            // registered in InitializeNodeInfo.
            get { return GetValue<string>("MessageTemplateMustBeInRange"); }
            set { SetValue<string>("MessageTemplateMustBeInRange", value); }
        }
        [Category("Data")]
        [Description("Specifies the property which must satisfy the Validation Rule.")]
        public string TargetPropertyName {
            get { return GetValue<string>("TargetPropertyName"); }
            // Calls the property-value logic hook before storing the name, in the same order as
            // the other guarded setters.
            set { RulePropertyValuePropertiesLogic.BeforeSet_TargetPropertyName(this, value); SetValue<string>("TargetPropertyName", value); }
        }
        [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Category("Data")]
        [Description("If the Validation Rule is applied to a collection property, specifies the type in which the collection property is declared.")]
        public Type TargetCollectionOwnerType {
            get { return GetValue<Type>("TargetCollectionOwnerType"); }
            // Stored as a Type; the value is converted from and to text by the
            // StringToTypeConverter named in both places.
            set { SetValue<Type>("TargetCollectionOwnerType", value); }
        }
        [Category("Data")]
        [Description("Specifies the collection property for which the current Validation Rule will be checked.")]
        public string TargetCollectionPropertyName {
            get { return GetValue<string>("TargetCollectionPropertyName"); }
            // Calls the collection-property logic hook before storing. It pairs with
            // TargetCollectionOwnerType, and both appear in the collection message templates
            // below.
            set { RuleCollectionPropertyPropertiesLogic.BeforeSet_TargetCollectionPropertyName(this, value); SetValue<string>("TargetCollectionPropertyName", value); }
        }
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
        [Category("Format")]
        [Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
        public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria {
            // Its default is read from the shared range-rule template through the
            // collection-property interface cast.
            get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria"); }
            set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value); }
        }
        [Localizable(true)]
        [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
        [Category("Format")]
        [Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
        public string MessageTemplateCollectionValidationMessageSuffix {
            get { return GetValue<string>("MessageTemplateCollectionValidationMessageSuffix"); }
            // The placeholders in this suffix name the collection owner type and the property, the
            // same two values referred to by the collection-criteria template.
            set { SetValue<string>("MessageTemplateCollectionValidationMessageSuffix", value); }
        }
        [Localizable(true)]
        [Description("Specifies the name of the Validation Rule.")]
        public string Name {
            get { return GetValue<string>("Name"); }
            // Registered with a computed default that delegates to the rule-base logic. A stored
            // value takes the place of that default in the store.
            set { SetValue<string>("Name", value); }
        }
        [Localizable(true)]
        [Category("Format")]
        [Description("Specifies custom informational text displayed in a validation error message for a broken Validation Rule instead of the default message templates specified in the MessageTemplate… properties.")]
        public string CustomMessageTemplate {
            get { return GetValue<string>("CustomMessageTemplate"); }
            // No default is registered for this value, unlike the MessageTemplate properties
            // above.
            set { SetValue<string>("CustomMessageTemplate", value); }
        }
        [TypeConverter("DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Category("Data")]
        [RefreshProperties(RefreshProperties.All)]
        [Description("Specifies the type of the object for which the Validation Rule will be checked.")]
        public Type TargetType {
            get { return GetValue<Type>("TargetType"); }
            // Calls the rule-base hook with the new type before storing it. RefreshProperties.All
            // asks a property grid to re-query every property after the change.
            set { RuleBasePropertiesLogic.BeforeSet_TargetType(this, value); SetValue<Type>("TargetType", value); }
        }
        [Category("Behavior")]
        [DefaultValue(ValidationResultType.Error)]
        public ValidationResultType ResultType {
            get { return GetValue<ValidationResultType>("ResultType"); }
            // Defaults to Error in both the registration and the attribute; the two must be kept
            // equal if either changes.
            set { SetValue<ValidationResultType>("ResultType", value); }
        }
        [Category("Behavior")]
        [TypeConverter("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Description("Specifies the Contexts for checking the current Validation Rule.")]
        public string TargetContextIDs {
            get { return GetValue<string>("TargetContextIDs"); }
            // Kept as one string; the converter named in both places handles editing it.
            set { SetValue<string>("TargetContextIDs", value); }
        }
        [DefaultValue(false)]
        [Category("Behavior")]
        [Description("Specifies whether the Validation Rule is applied directly.")]
        public bool InvertResult {
            get { return GetValue<bool>("InvertResult"); }
            // Registered default is false, which matches the attribute.
            set { SetValue<bool>("InvertResult", value); }
        }
        [DefaultValue(true)]
        [Category("Behavior")]
        [Description("Specifies whether the Validation Rule is checked for the properties that are set to null (Nothing in VB), an empty string (for string type properties) or a minimal date (for DateTime type properties).")]
        public bool SkipNullOrEmptyValues {
            get { return GetValue<bool>("SkipNullOrEmptyValues"); }
            // Registered default is true, which matches the attribute. The
            // MessageTemplateSkipNullOrEmptyValues text below describes the case where the rule is
            // skipped for an empty target.
            set { SetValue<bool>("SkipNullOrEmptyValues", value); }
        }
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
        [Category("Format")]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
        public string MessageTemplateSkipNullOrEmptyValues {
            get { return GetValue<string>("MessageTemplateSkipNullOrEmptyValues"); }
            // Its default comes from the shared RuleRange entry through the rule-base interface.
            set { SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value); }
        }
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
        [Category("Format")]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
        public string MessageTemplateTargetDoesNotSatisfyTargetCriteria {
            get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria"); }
            // Pairs with TargetCriteria below, because the message describes the case where that
            // criteria is not met.
            set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value); }
        }
        [Category("Behavior")]
        [Description("Specifies the criteria that must be satisfied by the validated object to allow checking the Validation Rule.")]
        [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public string TargetCriteria {
            // Stored as a plain string; the Editor attribute only selects a criteria editor
            // control for design-time editing.
            get { return GetValue<string>("TargetCriteria"); }
            set { SetValue<string>("TargetCriteria", value); }
        }
        [Description("Specifies the aggregate function to be checked by the Validation Rule, if a Rule is applied to a collection property.")]
        [Category("Behavior")]
        public Nullable<Aggregate> TargetCollectionAggregate {
            get { return GetValue<Nullable<Aggregate>>("TargetCollectionAggregate"); }
            // Read and written as Nullable of Aggregate. With no registered default, the getter
            // relies on what the store returns for an unset value.
            set { SetValue<Nullable<Aggregate>>("TargetCollectionAggregate", value); }
        }
    }
}
