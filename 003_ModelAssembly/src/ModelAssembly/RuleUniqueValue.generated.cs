/*
 * Defines an application-model node that holds the settings of a unique-value validation rule,
 * keeping each setting as a named value in the ModelNode base rather than in fields.
 * InitializeNodeInfo registers every value with its type, flags and optional converter, then
 * attaches either a literal default or a calculator delegate. Each calculator is a public static
 * entry that casts the node back to this class and calls a private method, which reads the
 * matching text from the RuleUniqueValue entry of the root model's validation error-message
 * templates. The properties read and write through GetValue and SetValue using the same string
 * keys, and three setters first pass the value to a BeforeSet_ logic method.
 */
namespace ModelAssembly {
	using DevExpress.ExpressApp.Model;
	using DevExpress.ExpressApp.Model.Core;
	using DevExpress.ExpressApp.Validation;
	using DevExpress.ExpressApp.Validation.Configuration;
	using System;
	using DevExpress.Persistent.Validation;
	
	/// <summary>
	/// Each interface member is met by one property of the same name, and each property reaches its
	/// data only through a string key. That key must match the name given to AddValueInfo and
	/// AddDefaultValue character for character, because the string is the only link between the
	/// registration and the accessor.
	/// </summary>
	public class ModelRuleUniqueValue : ModelNode, IModelRuleUniqueValue, IModelRuleBase, IModelNode, IRuleUniqueValueProperties, IRuleSearchObjectProperties, IRuleCollectionPropertyProperties, IRuleBaseProperties, IRulePropertyValueProperties {
		/// <summary>
		/// Factory with the (ModelNodeInfo, string) shape that only builds the instance; value
		/// registration happens separately in InitializeNodeInfo, which acts on the shared
		/// ModelNodeInfo and not on any node.
		/// </summary>
		public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
			return new ModelRuleUniqueValue(nodeInfo, nodeId);
		}
		/// <summary>
		/// Fills one ModelNodeInfo with value descriptions. AddValueInfo takes name, CLR type, a
		/// flag that is true exactly for the properties marked Localizable(true), a second false
		/// flag, an empty string and a converter type name. AddDefaultValue then attaches a
		/// constant or a ModelValueDefaultCalculator. IncludeCurrentObject,
		/// TargetCollectionOwnerType, TargetCollectionPropertyName, CustomMessageTemplate,
		/// TargetType, TargetContextIDs, TargetCriteria and TargetPropertyName receive no default
		/// here.
		/// </summary>
		public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
			// FoundObjectMessageFormat
			nodeInfo.AddValueInfo("FoundObjectMessageFormat", typeof(string), true,
				false, "", "");
			// Constant defaults are fixed when the info is built; unlike the calculated message
			// templates, they do not follow edits made to the shared error-message templates in
			// the root model.
			nodeInfo.AddDefaultValue("FoundObjectMessageFormat",
				@"");
			// MessageTemplateMustBeUnique
			nodeInfo.AddValueInfo("MessageTemplateMustBeUnique", typeof(string), true,
				false, "", "");
			// The delegate receives a ModelNode and forwards to the static wrapper below. The text
			// therefore comes from the root's RuleUniqueValue templates rather than from a literal
			// here. The trailing null is the extra argument of this AddDefaultValue overload.
			nodeInfo.AddDefaultValue("MessageTemplateMustBeUnique",
				new ModelValueDefaultCalculator(GetMessageTemplateMustBeUniqueDefaultValue), null);
			// FoundObjectMessagesSeparator
			nodeInfo.AddValueInfo("FoundObjectMessagesSeparator", typeof(string), true,
				false, "", "");
			// A constant separator of two characters, a comma then a space. Per the property's
			// description, it sits between the entries of the found-objects list.
			nodeInfo.AddDefaultValue("FoundObjectMessagesSeparator",
				@", ");
			// CriteriaEvaluationBehavior
			nodeInfo.AddValueInfo("CriteriaEvaluationBehavior", typeof(CriteriaEvaluationBehavior), false,
				false, "", "");
			// The enum default is written with its fully qualified name and matches the
			// DefaultValueAttribute on the CriteriaEvaluationBehavior property.
			nodeInfo.AddDefaultValue("CriteriaEvaluationBehavior",
				DevExpress.Persistent.Validation.CriteriaEvaluationBehavior.BeforeTransaction);
			// IncludeCurrentObject
			nodeInfo.AddValueInfo("IncludeCurrentObject", typeof(bool), false,
				false, "", "");
			// MessageTemplateFoundObjects
			nodeInfo.AddValueInfo("MessageTemplateFoundObjects", typeof(string), true,
				false, "", "");
			nodeInfo.AddDefaultValue("MessageTemplateFoundObjects",
				new ModelValueDefaultCalculator(GetMessageTemplateFoundObjectsDefaultValue), null);
			// TargetCollectionOwnerType
			nodeInfo.AddValueInfo("TargetCollectionOwnerType", typeof(Type), false,
				false, "", "DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
			// TargetCollectionPropertyName
			nodeInfo.AddValueInfo("TargetCollectionPropertyName", typeof(string), false,
				false, "", "");
			// MessageTemplateTargetDoesNotSatisfyCollectionCriteria
			nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true,
				false, "", "");
			nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria",
				new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue), null);
			// MessageTemplateCollectionValidationMessageSuffix
			nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true,
				false, "", "");
			nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix",
				new ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue), null);
			// Name
			nodeInfo.AddValueInfo("Name", typeof(string), true,
				false, "", "");
			// Name is the only value whose calculated default does not come from the templates
			// node; it is computed from this node by RuleBasePropertiesLogic.
			nodeInfo.AddDefaultValue("Name",
				new ModelValueDefaultCalculator(GetNameDefaultValue), null);
			// CustomMessageTemplate
			nodeInfo.AddValueInfo("CustomMessageTemplate", typeof(string), true,
				false, "", "");
			// TargetType
			nodeInfo.AddValueInfo("TargetType", typeof(Type), false,
				false, "", "DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
			// ResultType
			nodeInfo.AddValueInfo("ResultType", typeof(ValidationResultType), false,
				false, "", "");
			// A rule that sets no ResultType reports as Error, matching the property's
			// DefaultValueAttribute.
			nodeInfo.AddDefaultValue("ResultType",
				DevExpress.Persistent.Validation.ValidationResultType.Error);
			// TargetContextIDs
			nodeInfo.AddValueInfo("TargetContextIDs", typeof(string), false,
				false, "", "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
			// InvertResult
			nodeInfo.AddValueInfo("InvertResult", typeof(bool), false,
				false, "", "");
			// InvertResult falls back to false and SkipNullOrEmptyValues to true, so a rule that
			// sets neither is applied directly and skips empty targets.
			nodeInfo.AddDefaultValue("InvertResult",
				false);
			// SkipNullOrEmptyValues
			nodeInfo.AddValueInfo("SkipNullOrEmptyValues", typeof(bool), false,
				false, "", "");
			nodeInfo.AddDefaultValue("SkipNullOrEmptyValues",
				true);
			// MessageTemplateSkipNullOrEmptyValues
			nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true,
				false, "", "");
			nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues",
				new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), null);
			// MessageTemplateTargetDoesNotSatisfyTargetCriteria
			nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true,
				false, "", "");
			nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria",
				new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), null);
			// TargetCriteria
			nodeInfo.AddValueInfo("TargetCriteria", typeof(string), false,
				false, "", "");
			// TargetPropertyName
			nodeInfo.AddValueInfo("TargetPropertyName", typeof(string), false,
				false, "", "");
		}
		/// <summary>
		/// This static entry exists so that ModelValueDefaultCalculator can reference it. The cast
		/// throws InvalidCastException if the calculator is attached to a node of another class, so
		/// it belongs only in this class's InitializeNodeInfo.
		/// </summary>
		public static object GetMessageTemplateMustBeUniqueDefaultValue(ModelNode node) {
			return ((ModelRuleUniqueValue)node).GetMessageTemplateMustBeUniqueDefaultValue();
		}
		private object GetMessageTemplateMustBeUniqueDefaultValue() {
			// Walks Root, then Validation, then ErrorMessageTemplates, then RuleUniqueValue. Each
			// explicit cast throws if the root or templates node lacks that interface, so this
			// default needs a model that includes the validation extensions.
			return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleUniqueValue.MessageTemplateMustBeUnique;
		}
		public static object GetMessageTemplateFoundObjectsDefaultValue(ModelNode node) {
			return ((ModelRuleUniqueValue)node).GetMessageTemplateFoundObjectsDefaultValue();
		}
		private object GetMessageTemplateFoundObjectsDefaultValue() {
			// Follows the same path, then views the RuleUniqueValue templates node as
			// IModelMessageTemplateRuleSearchObject to reach the found-objects text. The
			// search-object and unique-value templates therefore come from one node.
			return ((IModelMessageTemplateRuleSearchObject)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleUniqueValue).MessageTemplateFoundObjects;
		}
		public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node) {
			return ((ModelRuleUniqueValue)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
		}
		private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
			// Views the same templates node as IModelMessageTemplateRuleCollectionProperty. The
			// collection-related defaults come from the RuleUniqueValue templates entry, not from
			// a separate collection-rule entry.
			return ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleUniqueValue).MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
		}
		public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node) {
			return ((ModelRuleUniqueValue)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
		}
		private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
			// Reads the suffix template through the same collection-property view as the previous
			// method; only the member read differs.
			return ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleUniqueValue).MessageTemplateCollectionValidationMessageSuffix;
		}
		public static object GetNameDefaultValue(ModelNode node) {
			return ((ModelRuleUniqueValue)node).GetNameDefaultValue();
		}
		private object GetNameDefaultValue() {
			// The result is whatever RuleBasePropertiesLogic.Get_Name computes for this node;
			// nothing is looked up in the root here.
			return RuleBasePropertiesLogic.Get_Name(this);
		}
		public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
			return ((ModelRuleUniqueValue)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
		}
		private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
			// Views the templates node as IModelMessageTemplateRuleBase, so the skip-empty message
			// is shared with the base rule templates held on the RuleUniqueValue entry.
			return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleUniqueValue).MessageTemplateSkipNullOrEmptyValues;
		}
		public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
			return ((ModelRuleUniqueValue)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
		}
		private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
			// Reads the target-criteria message through the same IModelMessageTemplateRuleBase
			// view of the RuleUniqueValue templates node.
			return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleUniqueValue).MessageTemplateTargetDoesNotSatisfyTargetCriteria;
		}
		/// <summary>
		/// Passes both arguments straight to ModelNode; the node keeps no state of its own beyond
		/// what the base stores.
		/// </summary>
		public ModelRuleUniqueValue(ModelNodeInfo nodeInfo, string nodeId) : 
				base(nodeInfo, nodeId) {
		}
		/// <summary>
		/// DefaultValueAttribute in System.ComponentModel only informs designers and serializers.
		/// The value a getter returns when nothing is set comes from the default registered in
		/// InitializeNodeInfo.
		/// </summary>
		[System.ComponentModel.DefaultValueAttribute("")]
		[System.ComponentModel.LocalizableAttribute(true)]
		[System.ComponentModel.CategoryAttribute("Format")]
		[System.ComponentModel.DescriptionAttribute("Specifies the format for the list of found objects.")]
		public string FoundObjectMessageFormat {
			get {
				return base.GetValue<string>("FoundObjectMessageFormat");
			}
			set {
				base.SetValue<string>("FoundObjectMessageFormat", value);
			}
		}
		/// <summary>
		/// This attribute literal is a design-time hint only. The getter falls back to the
		/// calculated template from the root, so if that template is edited, the returned text and
		/// this literal differ.
		/// </summary>
		[System.ComponentModel.DefaultValueAttribute("There is an object with the same value specified for \"{TargetPropertyName}\". \"{TargetPropertyName}\" values must be unique.")]
		[System.ComponentModel.LocalizableAttribute(true)]
		[System.ComponentModel.CategoryAttribute("Format")]
		[System.ComponentModel.DescriptionAttribute("Specifies the text that will be displayed in the Validation Error window " +
			"when the Validation Rule is broken.")]
		public string MessageTemplateMustBeUnique {
			get {
				return base.GetValue<string>("MessageTemplateMustBeUnique");
			}
			set {
				base.SetValue<string>("MessageTemplateMustBeUnique", value);
			}
		}
		[System.ComponentModel.DefaultValueAttribute(", ")]
		[System.ComponentModel.LocalizableAttribute(true)]
		[System.ComponentModel.CategoryAttribute("Format")]
		[System.ComponentModel.DescriptionAttribute("Specifies the character used to separate objects in the list of found objects" +
			" (see RuleSearchObjectProperties.FoundObjectMessageFormat).")]
		public string FoundObjectMessagesSeparator {
			get {
				return base.GetValue<string>("FoundObjectMessagesSeparator");
			}
			set {
				base.SetValue<string>("FoundObjectMessagesSeparator", value);
			}
		}
		/// <summary>
		/// The enum type shares its name with this property. The registration therefore spells out
		/// the enum's namespace where the type itself is meant.
		/// </summary>
		[System.ComponentModel.DefaultValueAttribute(CriteriaEvaluationBehavior.BeforeTransaction)]
		[System.ComponentModel.CategoryAttribute("Behavior")]
		[System.ComponentModel.DescriptionAttribute("Specifies whether to look for objects that are currently retrieved from the " +
			"database, in addition to the objects in the database itself.")]
		public CriteriaEvaluationBehavior CriteriaEvaluationBehavior {
			get {
				return base.GetValue<CriteriaEvaluationBehavior>("CriteriaEvaluationBehavior");
			}
			set {
				base.SetValue<CriteriaEvaluationBehavior>("CriteriaEvaluationBehavior", value);
			}
		}
		/// <summary>
		/// Neither a DefaultValueAttribute nor a registered default exists for
		/// IncludeCurrentObject, so its unset value is whatever GetValue&lt;bool&gt; yields without
		/// one.
		/// </summary>
		[System.ComponentModel.CategoryAttribute("Behavior")]
		[System.ComponentModel.DescriptionAttribute("Specifies whether to check the current business object by the Validation Rule.")]
		public bool IncludeCurrentObject {
			get {
				return base.GetValue<bool>("IncludeCurrentObject");
			}
			set {
				base.SetValue<bool>("IncludeCurrentObject", value);
			}
		}
		[System.ComponentModel.DefaultValueAttribute("The following objects are found: ")]
		[System.ComponentModel.LocalizableAttribute(true)]
		[System.ComponentModel.CategoryAttribute("Format")]
		[System.ComponentModel.DescriptionAttribute("Specifies the text that is displayed before the list of found objects (see " +
			"RuleSearchObjectProperties.FoundObjectMessageFormat).")]
		public string MessageTemplateFoundObjects {
			get {
				return base.GetValue<string>("MessageTemplateFoundObjects");
			}
			set {
				base.SetValue<string>("MessageTemplateFoundObjects", value);
			}
		}
		/// <summary>
		/// The converter named here must stay the same as the one passed to AddValueInfo for this
		/// value.
		/// </summary>
		[System.ComponentModel.TypeConverterAttribute("DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
		[System.ComponentModel.CategoryAttribute("Data")]
		[System.ComponentModel.DescriptionAttribute("If the Validation Rule is applied to a collection property, specifies the typ" +
			"e in which the collection property is declared.")]
		public Type TargetCollectionOwnerType {
			get {
				return base.GetValue<Type>("TargetCollectionOwnerType");
			}
			set {
				base.SetValue<Type>("TargetCollectionOwnerType", value);
			}
		}
		[System.ComponentModel.CategoryAttribute("Data")]
		[System.ComponentModel.DescriptionAttribute("Specifies the collection property for which the current Validation Rule will " +
			"be checked.")]
		public string TargetCollectionPropertyName {
			get {
				return base.GetValue<string>("TargetCollectionPropertyName");
			}
			set {
				// The logic call runs before the store. If it throws, SetValue is never reached
				// and the previous property name stays in place.
				RuleCollectionPropertyPropertiesLogic.BeforeSet_TargetCollectionPropertyName(this, value);
				base.SetValue<string>("TargetCollectionPropertyName", value);
			}
		}
		/// <summary>
		/// {Id}, {TargetCollectionOwnerType} and {TargetCollectionPropertyName} are placeholders
		/// named after values of this node. The real default is the calculated template, not this
		/// literal.
		/// </summary>
		[System.ComponentModel.DefaultValueAttribute("The \"{Id}\" rule was not checked because the target is not an element of the \"" +
			"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
		[System.ComponentModel.LocalizableAttribute(true)]
		[System.ComponentModel.CategoryAttribute("Format")]
		[System.ComponentModel.DescriptionAttribute("Specifies the message displayed when the Validation Rule was not checked beca" +
			"use a validated object is not an element of the target collection.")]
		public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria {
			get {
				return base.GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria");
			}
			set {
				base.SetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value);
			}
		}
		[System.ComponentModel.DefaultValueAttribute("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collectio" +
			"n elements).")]
		[System.ComponentModel.LocalizableAttribute(true)]
		[System.ComponentModel.CategoryAttribute("Format")]
		[System.ComponentModel.DescriptionAttribute("Specifies the additional text that will be displayed in the Validation Error" +
			" window when the Validation Rule applied to a collection property is broken.")]
		public string MessageTemplateCollectionValidationMessageSuffix {
			get {
				return base.GetValue<string>("MessageTemplateCollectionValidationMessageSuffix");
			}
			set {
				base.SetValue<string>("MessageTemplateCollectionValidationMessageSuffix", value);
			}
		}
		[System.ComponentModel.LocalizableAttribute(true)]
		[System.ComponentModel.DescriptionAttribute("Specifies the name of the Validation Rule.")]
		public string Name {
			get {
				return base.GetValue<string>("Name");
			}
			set {
				base.SetValue<string>("Name", value);
			}
		}
		/// <summary>
		/// CustomMessageTemplate has no default at all. Per its description, a value set here
		/// replaces the MessageTemplate… texts above.
		/// </summary>
		[System.ComponentModel.LocalizableAttribute(true)]
		[System.ComponentModel.CategoryAttribute("Format")]
		[System.ComponentModel.DescriptionAttribute("Specifies custom informational text displayed in a validation error message f" +
			"or a broken Validation Rule instead of the default message templates specified i" +
			"n the MessageTemplate… properties.")]
		public string CustomMessageTemplate {
			get {
				return base.GetValue<string>("CustomMessageTemplate");
			}
			set {
				base.SetValue<string>("CustomMessageTemplate", value);
			}
		}
		/// <summary>
		/// RefreshProperties.All tells a property grid to requery every property after TargetType
		/// changes. BeforeSet_TargetType runs first in the setter.
		/// </summary>
		[System.ComponentModel.TypeConverterAttribute("DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
		[System.ComponentModel.CategoryAttribute("Data")]
		[System.ComponentModel.RefreshPropertiesAttribute(System.ComponentModel.RefreshProperties.All)]
		[System.ComponentModel.DescriptionAttribute("Specifies the type of the object for which the Validation Rule will be check" +
			"ed.")]
		public Type TargetType {
			get {
				return base.GetValue<Type>("TargetType");
			}
			set {
				// As with the other guarded setters, the type is stored only after
				// RuleBasePropertiesLogic returns without throwing.
				RuleBasePropertiesLogic.BeforeSet_TargetType(this, value);
				base.SetValue<Type>("TargetType", value);
			}
		}
		[System.ComponentModel.DefaultValueAttribute(DevExpress.Persistent.Validation.ValidationResultType.Error)]
		[System.ComponentModel.CategoryAttribute("Behavior")]
		public ValidationResultType ResultType {
			get {
				return base.GetValue<ValidationResultType>("ResultType");
			}
			set {
				base.SetValue<ValidationResultType>("ResultType", value);
			}
		}
		/// <summary>
		/// TargetContextIDs is a string rather than a list. The converter named here is the same
		/// one passed to AddValueInfo.
		/// </summary>
		[System.ComponentModel.TypeConverterAttribute("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
		[System.ComponentModel.CategoryAttribute("Behavior")]
		[System.ComponentModel.DescriptionAttribute("Specifies the Contexts for checking the current Validation Rule.")]
		public string TargetContextIDs {
			get {
				return base.GetValue<string>("TargetContextIDs");
			}
			set {
				base.SetValue<string>("TargetContextIDs", value);
			}
		}
		[System.ComponentModel.DefaultValueAttribute(false)]
		[System.ComponentModel.CategoryAttribute("Behavior")]
		[System.ComponentModel.DescriptionAttribute("Specifies whether the Validation Rule is applied directly.")]
		public bool InvertResult {
			get {
				return base.GetValue<bool>("InvertResult");
			}
			set {
				base.SetValue<bool>("InvertResult", value);
			}
		}
		/// <summary>
		/// The attribute's true matches the registered default, so designers and the runtime
		/// fallback agree for this value.
		/// </summary>
		[System.ComponentModel.DefaultValueAttribute(true)]
		[System.ComponentModel.CategoryAttribute("Behavior")]
		[System.ComponentModel.DescriptionAttribute("Specifies whether the Validation Rule is checked for the properties that are " +
			"set to null (Nothing in VB), an empty string (for string type properties) or a m" +
			"inimal date (for DateTime type properties).")]
		public bool SkipNullOrEmptyValues {
			get {
				return base.GetValue<bool>("SkipNullOrEmptyValues");
			}
			set {
				base.SetValue<bool>("SkipNullOrEmptyValues", value);
			}
		}
		[System.ComponentModel.DefaultValueAttribute("The \"{Id}\" rule was not checked because one of the target properties is empt" +
			"y.")]
		[System.ComponentModel.LocalizableAttribute(true)]
		[System.ComponentModel.CategoryAttribute("Format")]
		[System.ComponentModel.DescriptionAttribute("Specifies the template for the message displayed when the Validation Rule was" +
			" not checked because the target properties are not specified.")]
		public string MessageTemplateSkipNullOrEmptyValues {
			get {
				return base.GetValue<string>("MessageTemplateSkipNullOrEmptyValues");
			}
			set {
				base.SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value);
			}
		}
		[System.ComponentModel.DefaultValueAttribute("The \"{Id}\" rule was not checked because the target object does not satisfy rul" +
			"e\'s target criteria.")]
		[System.ComponentModel.LocalizableAttribute(true)]
		[System.ComponentModel.CategoryAttribute("Format")]
		[System.ComponentModel.DescriptionAttribute("Specifies the template for the message displayed when the Validation Rule was" +
			" not checked because the criteria specified by the RuleBaseProperties.TargetCrit" +
			"eria property is not satisfied by the validated object.")]
		public string MessageTemplateTargetDoesNotSatisfyTargetCriteria {
			get {
				return base.GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria");
			}
			set {
				base.SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value);
			}
		}
		/// <summary>
		/// The editor is named by assembly-qualified strings, so this assembly needs no
		/// compile-time reference to the editor's assembly.
		/// </summary>
		[System.ComponentModel.EditorAttribute("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		[System.ComponentModel.CategoryAttribute("Behavior")]
		[System.ComponentModel.DescriptionAttribute("Specifies the criteria that must be satisfied by the validated object to allo" +
			"w checking the Validation Rule.")]
		public string TargetCriteria {
			get {
				return base.GetValue<string>("TargetCriteria");
			}
			set {
				base.SetValue<string>("TargetCriteria", value);
			}
		}
		[System.ComponentModel.CategoryAttribute("Data")]
		[System.ComponentModel.DescriptionAttribute("Specifies the property which must satisfy the Validation Rule.")]
		public string TargetPropertyName {
			get {
				return base.GetValue<string>("TargetPropertyName");
			}
			set {
				// The target property name passes through RulePropertyValuePropertiesLogic before
				// it is stored. An exception there leaves the old value unchanged.
				RulePropertyValuePropertiesLogic.BeforeSet_TargetPropertyName(this, value);
				base.SetValue<string>("TargetPropertyName", value);
			}
		}
	}
}
