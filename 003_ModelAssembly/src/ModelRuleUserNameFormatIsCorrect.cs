/*
 * Defines an application-model node for a username-format validation rule. InitializeNodeInfo
 * registers each rule setting's name, type, converter and default with the node metadata. Typed
 * properties then read and write those settings through GetValue and SetValue, using the same
 * names. Most message-template defaults are not fixed strings: calculators fetch them on demand
 * from the application's shared Validation.ErrorMessageTemplates node, so they follow whatever
 * that node holds. Setters for the target type, property and collection call the shared rule logic
 * first and store the value only after it returns.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Validation;
using DevExpress.Persistent.Validation;

/// <summary>
/// Implements both the model-node interfaces and the rule property interfaces, so the same instance
/// can be passed wherever either kind is expected.
/// </summary>
public class ModelRuleUserNameFormatIsCorrect : ModelNode, IModelRuleUserNameFormatIsCorrect, IModelRuleBase, IModelNode,
	IRuleUserNameFormatIsCorrectProperties, IRulePropertyValueProperties, IRuleCollectionPropertyProperties, IRuleBaseProperties {
	/// <summary>
	/// These assembly-qualified names feed both the attributes on the properties and the
	/// AddValueInfo calls below, so a changed name must stay resolvable in both places.
	/// </summary>
	private const string StringToTypeConverterName = "DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a";
	private const string TargetTypeConverterName = "DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a";
	private const string ContextsConverterName = "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a";
	/// <summary>
	/// Used only by the Editor attribute on TargetCriteria, paired with the UITypeEditor base type
	/// named on the next line.
	/// </summary>
	private const string CriteriaEditorName = "DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a";
	private const string UITypeEditorName = "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a";

	/// <summary>
	/// The node declares no instance fields; every setting lives in the base value store under its
	/// string name.
	/// </summary>
	public ModelRuleUserNameFormatIsCorrect(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
	}

	/// <summary>
	/// Static factory taking the same arguments as the constructor and returning the node typed as
	/// ModelNode.
	/// </summary>
	public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
		return new ModelRuleUserNameFormatIsCorrect(nodeInfo, nodeId);
	}

	/// <summary>
	/// The third AddValueInfo argument is true exactly for the values that carry Localizable(true)
	/// below. The last argument names a converter, or is empty. Every name here must match the
	/// string used by the corresponding getter and setter character for character.
	/// </summary>
	public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
		// Registers a string setting whose default comes from a per-node callback rather than a
		// stored constant. The cast on null fixes which AddDefaultValue overload the compiler
		// picks.
		void AddCalculatedValue(string name, ModelValueDefaultCalculator calculator) {
			nodeInfo.AddValueInfo(name, typeof(string), true, false, "", "");
			nodeInfo.AddDefaultValue(name, calculator, (string)null);
		}

		// Fixed defaults registered here mirror the DefaultValue attributes on the properties.
		// Those attributes only describe a default and never set one, so both places must change
		// together.
		nodeInfo.AddValueInfo("SkipNullOrEmptyValues", typeof(bool), false, false, "", "");
		nodeInfo.AddDefaultValue("SkipNullOrEmptyValues", true);
		AddCalculatedValue("MessageTemplateUserNameDoesNotMatchTheCurrentTenant", GetMessageTemplateUserNameDoesNotMatchTheCurrentTenantDefaultValue);
		AddCalculatedValue("MessageTemplateUserNameCannotIncludeTenantName", GetMessageTemplateUserNameCannotIncludeTenantNameDefaultValue);
		nodeInfo.AddValueInfo("TargetPropertyName", typeof(string), false, false, "", "");
		// Type-valued settings carry a converter name so the Type can be converted to and from its
		// text form.
		nodeInfo.AddValueInfo("TargetCollectionOwnerType", typeof(Type), false, false, "", StringToTypeConverterName);
		nodeInfo.AddValueInfo("TargetCollectionPropertyName", typeof(string), false, false, "", "");
		AddCalculatedValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue);
		AddCalculatedValue("MessageTemplateCollectionValidationMessageSuffix", GetMessageTemplateCollectionValidationMessageSuffixDefaultValue);
		// Name is the only calculated default that is not a message template; its value comes from
		// RuleBasePropertiesLogic.
		AddCalculatedValue("Name", GetNameDefaultValue);
		// CustomMessageTemplate and TargetCriteria get no default, so they stay unset until
		// assigned.
		nodeInfo.AddValueInfo("CustomMessageTemplate", typeof(string), true, false, "", "");
		nodeInfo.AddValueInfo("TargetType", typeof(Type), false, false, "", TargetTypeConverterName);
		nodeInfo.AddValueInfo("ResultType", typeof(ValidationResultType), false, false, "", "");
		nodeInfo.AddDefaultValue("ResultType", ValidationResultType.Error);
		nodeInfo.AddValueInfo("TargetContextIDs", typeof(string), false, false, "", ContextsConverterName);
		nodeInfo.AddValueInfo("InvertResult", typeof(bool), false, false, "", "");
		nodeInfo.AddDefaultValue("InvertResult", false);
		AddCalculatedValue("MessageTemplateSkipNullOrEmptyValues", GetMessageTemplateSkipNullOrEmptyValuesDefaultValue);
		AddCalculatedValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue);
		nodeInfo.AddValueInfo("TargetCriteria", typeof(string), false, false, "", "");
	}

	/// <summary>
	/// Walks from Root to the shared error-template node on every access, with no caching. Both
	/// casts are unchecked, so a root without the validation extension throws InvalidCastException
	/// here.
	/// </summary>
	private IModelValidationDefaultErrorMessageTemplatesExtender DefaultTemplates =>
		(IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates;

	/// <summary>
	/// Each static overload matches the ModelValueDefaultCalculator shape and downcasts the node to
	/// reach its instance counterpart. The cast throws if the calculator is registered for a node
	/// of another class.
	/// </summary>
	public static object GetMessageTemplateUserNameDoesNotMatchTheCurrentTenantDefaultValue(ModelNode node) {
		return ((ModelRuleUserNameFormatIsCorrect)node).GetMessageTemplateUserNameDoesNotMatchTheCurrentTenantDefaultValue();
	}

	/// <summary>
	/// Returns the tenant-mismatch template from the shared RuleUserNameFormatIsCorrect template
	/// node.
	/// </summary>
	private object GetMessageTemplateUserNameDoesNotMatchTheCurrentTenantDefaultValue() {
		return DefaultTemplates.RuleUserNameFormatIsCorrect.MessageTemplateUserNameDoesNotMatchTheCurrentTenant;
	}

	public static object GetMessageTemplateUserNameCannotIncludeTenantNameDefaultValue(ModelNode node) {
		return ((ModelRuleUserNameFormatIsCorrect)node).GetMessageTemplateUserNameCannotIncludeTenantNameDefaultValue();
	}

	private object GetMessageTemplateUserNameCannotIncludeTenantNameDefaultValue() {
		return DefaultTemplates.RuleUserNameFormatIsCorrect.MessageTemplateUserNameCannotIncludeTenantName;
	}

	public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node) {
		return ((ModelRuleUserNameFormatIsCorrect)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
	}

	private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
		// The collection templates are declared on a separate interface, so the shared node is
		// cast to IModelMessageTemplateRuleCollectionProperty first.
		return ((IModelMessageTemplateRuleCollectionProperty)DefaultTemplates.RuleUserNameFormatIsCorrect).MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
	}

	public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node) {
		return ((ModelRuleUserNameFormatIsCorrect)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
	}

	private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
		return ((IModelMessageTemplateRuleCollectionProperty)DefaultTemplates.RuleUserNameFormatIsCorrect).MessageTemplateCollectionValidationMessageSuffix;
	}

	public static object GetNameDefaultValue(ModelNode node) {
		return ((ModelRuleUserNameFormatIsCorrect)node).GetNameDefaultValue();
	}

	private object GetNameDefaultValue() {
		// Delegates to shared rule logic, the same helper family the setters call.
		return RuleBasePropertiesLogic.Get_Name(this);
	}

	public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
		return ((ModelRuleUserNameFormatIsCorrect)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
	}

	private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
		// The skip and target-criteria templates come from IModelMessageTemplateRuleBase, the
		// third interface the shared node is read through.
		return ((IModelMessageTemplateRuleBase)DefaultTemplates.RuleUserNameFormatIsCorrect).MessageTemplateSkipNullOrEmptyValues;
	}

	public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
		return ((ModelRuleUserNameFormatIsCorrect)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
	}

	private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
		return ((IModelMessageTemplateRuleBase)DefaultTemplates.RuleUserNameFormatIsCorrect).MessageTemplateTargetDoesNotSatisfyTargetCriteria;
	}

	[DefaultValue(true)]
	[Category("Behavior")]
	[Description("Specifies whether the Validation Rule is checked for the properties that are set to null (Nothing in VB), an empty string (for string type properties) or a minimal date (for DateTime type properties).")]
	public bool SkipNullOrEmptyValues {
		// The key must equal the name registered in InitializeNodeInfo, or the getter and setter
		// will not use the registered type and default.
		get => GetValue<bool>("SkipNullOrEmptyValues");
		set => SetValue("SkipNullOrEmptyValues", value);
	}

	/// <summary>
	/// This template uses a positional {0} slot, unlike the named placeholders such as {Id} in the
	/// other templates, so it must be formatted with an argument.
	/// </summary>
	[Localizable(true)]
	[DefaultValue("The username does not match the current tenant. The username must follow the following format: '{0}'.")]
	[Category("Format")]
	[Description("")]
	public string MessageTemplateUserNameDoesNotMatchTheCurrentTenant {
		get => GetValue<string>("MessageTemplateUserNameDoesNotMatchTheCurrentTenant");
		set => SetValue("MessageTemplateUserNameDoesNotMatchTheCurrentTenant", value);
	}

	[Localizable(true)]
	[DefaultValue("Invalid username format: the username cannot include the tenant name as its substring.")]
	[Category("Format")]
	[Description("")]
	public string MessageTemplateUserNameCannotIncludeTenantName {
		get => GetValue<string>("MessageTemplateUserNameCannotIncludeTenantName");
		set => SetValue("MessageTemplateUserNameCannotIncludeTenantName", value);
	}

	[Category("Data")]
	[Description("Specifies the property which must satisfy the Validation Rule.")]
	public string TargetPropertyName {
		get => GetValue<string>("TargetPropertyName");
		set {
			// Because the shared check runs before SetValue, an exception from it leaves the
			// previously stored property name unchanged.
			RulePropertyValuePropertiesLogic.BeforeSet_TargetPropertyName(this, value);
			SetValue("TargetPropertyName", value);
		}
	}

	[TypeConverter(StringToTypeConverterName)]
	[Category("Data")]
	[Description("If the Validation Rule is applied to a collection property, specifies the type in which the collection property is declared.")]
	public Type TargetCollectionOwnerType {
		get => GetValue<Type>("TargetCollectionOwnerType");
		set => SetValue("TargetCollectionOwnerType", value);
	}

	[Category("Data")]
	[Description("Specifies the collection property for which the current Validation Rule will be checked.")]
	public string TargetCollectionPropertyName {
		get => GetValue<string>("TargetCollectionPropertyName");
		set {
			// Same ordering as TargetPropertyName: the shared check runs first, and the value is
			// stored only if it returns.
			RuleCollectionPropertyPropertiesLogic.BeforeSet_TargetCollectionPropertyName(this, value);
			SetValue("TargetCollectionPropertyName", value);
		}
	}

	/// <summary>
	/// Named placeholders such as {Id} and {TargetCollectionOwnerType} match property names of this
	/// rule.
	/// </summary>
	[Localizable(true)]
	[DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
	[Category("Format")]
	[Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
	public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria {
		get => GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria");
		set => SetValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value);
	}

	[Localizable(true)]
	[DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
	[Category("Format")]
	[Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
	public string MessageTemplateCollectionValidationMessageSuffix {
		get => GetValue<string>("MessageTemplateCollectionValidationMessageSuffix");
		set => SetValue("MessageTemplateCollectionValidationMessageSuffix", value);
	}

	[Localizable(true)]
	[Description("Specifies the name of the Validation Rule.")]
	public string Name {
		get => GetValue<string>("Name");
		set => SetValue("Name", value);
	}

	[Localizable(true)]
	[Category("Format")]
	[Description("Specifies custom informational text displayed in a validation error message for a broken Validation Rule instead of the default message templates specified in the MessageTemplate… properties.")]
	public string CustomMessageTemplate {
		get => GetValue<string>("CustomMessageTemplate");
		set => SetValue("CustomMessageTemplate", value);
	}

	[TypeConverter(TargetTypeConverterName)]
	[Category("Data")]
	[RefreshProperties(RefreshProperties.All)]
	[Description("Specifies the type of the object for which the Validation Rule will be checked.")]
	public Type TargetType {
		get => GetValue<Type>("TargetType");
		set {
			// The shared TargetType check runs before the new type is stored, so a throw keeps the
			// old type.
			RuleBasePropertiesLogic.BeforeSet_TargetType(this, value);
			SetValue("TargetType", value);
		}
	}

	[Category("Behavior")]
	[DefaultValue(ValidationResultType.Error)]
	public ValidationResultType ResultType {
		get => GetValue<ValidationResultType>("ResultType");
		set => SetValue("ResultType", value);
	}

	[Category("Behavior")]
	[TypeConverter(ContextsConverterName)]
	[Description("Specifies the Contexts for checking the current Validation Rule.")]
	public string TargetContextIDs {
		get => GetValue<string>("TargetContextIDs");
		set => SetValue("TargetContextIDs", value);
	}

	[DefaultValue(false)]
	[Category("Behavior")]
	[Description("Specifies whether the Validation Rule is applied directly.")]
	public bool InvertResult {
		get => GetValue<bool>("InvertResult");
		set => SetValue("InvertResult", value);
	}

	[Localizable(true)]
	[DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
	[Category("Format")]
	[Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
	public string MessageTemplateSkipNullOrEmptyValues {
		get => GetValue<string>("MessageTemplateSkipNullOrEmptyValues");
		set => SetValue("MessageTemplateSkipNullOrEmptyValues", value);
	}

	[Localizable(true)]
	[DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
	[Category("Format")]
	[Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
	public string MessageTemplateTargetDoesNotSatisfyTargetCriteria {
		get => GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria");
		set => SetValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value);
	}

	[Category("Behavior")]
	[Description("Specifies the criteria that must be satisfied by the validated object to allow checking the Validation Rule.")]
	[Editor(CriteriaEditorName, UITypeEditorName)]
	public string TargetCriteria {
		get => GetValue<string>("TargetCriteria");
		set => SetValue("TargetCriteria", value);
	}
}
