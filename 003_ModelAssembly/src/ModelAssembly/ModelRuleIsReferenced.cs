/*
 * Holds the settings of a validation rule that checks whether a target object is referenced by
 * objects of another type, stored as a model node whose values live in a keyed store.
 * InitializeNodeInfo registers every value key with its type, flags and optional converter name,
 * and attaches defaults that are either constants or calculator delegates. The calculator
 * delegates cast the node back to this class and read the matching shared template from the
 * application's validation error message templates under the model root, so an unset template here
 * follows the shared one. Each public property reads and writes its value through GetValue and
 * SetValue using the same string key that was registered, so a key renamed in one place must be
 * renamed in the other. The TargetType and TargetCollectionPropertyName setters run a logic hook
 * before storing the value.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using DevExpress.Persistent.Validation;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.NodeGenerators;
using DevExpress.ExpressApp.Attributes;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Win.Core.ModelEditor;
using DevExpress.ExpressApp.Validation;

namespace ModelAssembly;

/// <summary>
/// Node class for one referenced-object rule; its values have no fields of their own and exist only
/// in the keyed store inherited from ModelNode, described by the node info set up below.
/// </summary>
public class ModelRuleIsReferenced : ModelNode, IModelRuleIsReferenced {
	/// <summary>
	/// Returns a new node bound to the given node info and id; it matches the public constructor
	/// and adds nothing to it.
	/// </summary>
	public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
		return new ModelRuleIsReferenced(nodeInfo, nodeId);
	}

	/// <summary>
	/// Describes every value this node can hold. For a key that has a default, AddValueInfo comes
	/// first and AddDefaultValue follows it. The third argument is true for exactly the values
	/// whose properties carry LocalizableAttribute(true), and the last argument repeats the
	/// TypeConverter named on the property, if any.
	/// </summary>
	public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
		nodeInfo.AddValueInfo("ReferencePropertyName", typeof(string), false, false, "", "");
		// The converter name here is the same one named in the TypeConverter attribute on
		// LooksFor; both must change together to keep registration and property in step.
		nodeInfo.AddValueInfo("LooksFor", typeof(Type), false, false, "", "DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
		nodeInfo.AddValueInfo("MessageTemplateMustBeReferenced", typeof(string), true, false, "", "");
		// Registers a calculator instead of a constant, so the default comes from the shared
		// RuleIsReferenced templates through the static delegate below rather than being fixed at
		// registration.
		nodeInfo.AddDefaultValue("MessageTemplateMustBeReferenced", new ModelValueDefaultCalculator(GetMessageTemplateMustBeReferencedDefaultValue), null);
		nodeInfo.AddValueInfo("FoundObjectMessagesSeparator", typeof(string), true, false, "", "");
		// Constant default; it equals the DefaultValue attribute on FoundObjectMessagesSeparator,
		// and the two should stay in agreement.
		nodeInfo.AddDefaultValue("FoundObjectMessagesSeparator", ", ");
		nodeInfo.AddValueInfo("FoundObjectMessageFormat", typeof(string), true, false, "", "");
		// The default format holds the single placeholder {0}, and it equals the DefaultValue
		// attribute on FoundObjectMessageFormat.
		nodeInfo.AddDefaultValue("FoundObjectMessageFormat", "{0}");
		nodeInfo.AddValueInfo("CriteriaEvaluationBehavior", typeof(CriteriaEvaluationBehavior), false, false, "", "");
		// InTransaction matches the DefaultValue attribute on the CriteriaEvaluationBehavior
		// property.
		nodeInfo.AddDefaultValue("CriteriaEvaluationBehavior", CriteriaEvaluationBehavior.InTransaction);
		// No AddDefaultValue follows this key, unlike InvertResult and SkipNullOrEmptyValues, and
		// the IncludeCurrentObject property carries no DefaultValue attribute either.
		nodeInfo.AddValueInfo("IncludeCurrentObject", typeof(bool), false, false, "", "");
		nodeInfo.AddValueInfo("MessageTemplateFoundObjects", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("MessageTemplateFoundObjects", new ModelValueDefaultCalculator(GetMessageTemplateFoundObjectsDefaultValue), null);
		nodeInfo.AddValueInfo("TargetCollectionOwnerType", typeof(Type), false, false, "", "DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
		nodeInfo.AddValueInfo("TargetCollectionPropertyName", typeof(string), false, false, "", "");
		nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue), null);
		nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue), null);
		nodeInfo.AddValueInfo("Name", typeof(string), true, false, "", "");
		// The default name is computed by RuleBasePropertiesLogic.Get_Name from this node, through
		// GetNameDefaultValue.
		nodeInfo.AddDefaultValue("Name", new ModelValueDefaultCalculator(GetNameDefaultValue), null);
		nodeInfo.AddValueInfo("CustomMessageTemplate", typeof(string), true, false, "", "");
		// TargetType uses a different converter from LooksFor and TargetCollectionOwnerType, the
		// one named in the TypeConverter attribute on TargetType.
		nodeInfo.AddValueInfo("TargetType", typeof(Type), false, false, "", "DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
		nodeInfo.AddValueInfo("ResultType", typeof(ValidationResultType), false, false, "", "");
		// Error matches the DefaultValue attribute on ResultType.
		nodeInfo.AddDefaultValue("ResultType", ValidationResultType.Error);
		// Contexts are kept as a single string and shown through the converter named on
		// TargetContextIDs.
		nodeInfo.AddValueInfo("TargetContextIDs", typeof(string), false, false, "", "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
		nodeInfo.AddValueInfo("InvertResult", typeof(bool), false, false, "", "");
		nodeInfo.AddDefaultValue("InvertResult", false);
		nodeInfo.AddValueInfo("SkipNullOrEmptyValues", typeof(bool), false, false, "", "");
		// True by default, matching the attribute on SkipNullOrEmptyValues, whereas InvertResult
		// defaults to false.
		nodeInfo.AddDefaultValue("SkipNullOrEmptyValues", true);
		nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), null);
		nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), null);
		// TargetCriteria is the last key registered and gets no default here.
		nodeInfo.AddValueInfo("TargetCriteria", typeof(string), false, false, "", "");
	}
	/// <summary>
	/// Static entry point handed to ModelValueDefaultCalculator; the explicit cast throws
	/// InvalidCastException if the node passed in is not a ModelRuleIsReferenced.
	/// </summary>
	public static object GetMessageTemplateMustBeReferencedDefaultValue(ModelNode node) => ((ModelRuleIsReferenced)node).GetMessageTemplateMustBeReferencedDefaultValue();
	/// <summary>
	/// Walks from Root, cast to IModelApplicationValidation, to Validation.ErrorMessageTemplates,
	/// cast to the extender interface, then to its RuleIsReferenced node. Each cast throws if the
	/// root or the templates node does not implement the interface.
	/// </summary>
	object GetMessageTemplateMustBeReferencedDefaultValue() => ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleIsReferenced.MessageTemplateMustBeReferenced;
	public static object GetMessageTemplateFoundObjectsDefaultValue(ModelNode node) => ((ModelRuleIsReferenced)node).GetMessageTemplateFoundObjectsDefaultValue();
	/// <summary>
	/// Same chain, but the RuleIsReferenced node is cast to IModelMessageTemplateRuleSearchObject
	/// to reach the found-objects template.
	/// </summary>
	object GetMessageTemplateFoundObjectsDefaultValue() => ((IModelMessageTemplateRuleSearchObject)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleIsReferenced).MessageTemplateFoundObjects;
	public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node) => ((ModelRuleIsReferenced)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
	/// <summary>
	/// Same chain, with the RuleIsReferenced node cast to
	/// IModelMessageTemplateRuleCollectionProperty for the collection-criteria template.
	/// </summary>
	object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() => ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleIsReferenced).MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
	public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node) => ((ModelRuleIsReferenced)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
	/// <summary>
	/// Reads the collection suffix template through the same collection-property interface as the
	/// method above.
	/// </summary>
	object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() => ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleIsReferenced).MessageTemplateCollectionValidationMessageSuffix;
	public static object GetNameDefaultValue(ModelNode node) => ((ModelRuleIsReferenced)node).GetNameDefaultValue();
	/// <summary>
	/// Unlike the template defaults, the name default is not read from the shared templates but
	/// from RuleBasePropertiesLogic, which gets this node.
	/// </summary>
	object GetNameDefaultValue() => RuleBasePropertiesLogic.Get_Name(this);
	public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) => ((ModelRuleIsReferenced)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
	/// <summary>
	/// Same chain, with the RuleIsReferenced node cast to IModelMessageTemplateRuleBase for the
	/// skip-empty-values template.
	/// </summary>
	object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() => ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleIsReferenced).MessageTemplateSkipNullOrEmptyValues;
	public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) => ((ModelRuleIsReferenced)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
	/// <summary>
	/// Reads the target-criteria template through IModelMessageTemplateRuleBase, like the method
	/// above.
	/// </summary>
	object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() => ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleIsReferenced).MessageTemplateTargetDoesNotSatisfyTargetCriteria;

	/// <summary>
	/// Passes node info and id straight to ModelNode; everything the node can store comes from the
	/// node info set up by InitializeNodeInfo.
	/// </summary>
	public ModelRuleIsReferenced(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {}

	[Category("Data")]
	[Description("Specifies the property which is checked as to whether it contains a reference to an object of the type specified by the RuleBaseProperties.TargetType property. The specified property must belong to the class specified by the RuleIsReferencedProperties.LooksFor property.")]
	public string ReferencePropertyName {
		// The key string must match the one given to AddValueInfo, since GetValue and SetValue
		// find the value only by that key.
		get { return GetValue<string>("ReferencePropertyName"); }
		set { SetValue<string>("ReferencePropertyName", value); }
	}

	[Category("Data")]
	[TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
	[Description("Specifies the type of the objects which are checked as to whether they have a reference to the object of the type specified by the RuleBaseProperties.TargetType property.")]
	public Type LooksFor {
		// Holds a Type that is turned to and from text by the converter registered for this key.
		get { return GetValue<Type>("LooksFor"); }
		set { SetValue<Type>("LooksFor", value); }
	}

	[LocalizableAttribute(true)]
	[DefaultValue("The \"{TargetObject}\" object must be referenced.")]
	[Category("Format")]
	[Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
	public string MessageTemplateMustBeReferenced {
		// When no value is stored, the result comes from the calculator registered for this key,
		// that is, from the shared RuleIsReferenced template.
		get { return GetValue<string>("MessageTemplateMustBeReferenced"); }
		set { SetValue<string>("MessageTemplateMustBeReferenced", value); }
	}

	[LocalizableAttribute(true)]
	[DefaultValue(", ")]
	[Category("Format")]
	[Description("Specifies the character used to separate objects in the list of found objects (see RuleSearchObjectProperties.FoundObjectMessageFormat).")]
	public string FoundObjectMessagesSeparator {
		// Reads the stored separator, or the registered constant default when none is set.
		get { return GetValue<string>("FoundObjectMessagesSeparator"); }
		set { SetValue<string>("FoundObjectMessagesSeparator", value); }
	}

	[LocalizableAttribute(true)]
	[DefaultValue("{0}")]
	[Category("Format")]
	[Description("Specifies the format for the list of found objects.")]
	public string FoundObjectMessageFormat {
		// Reads the stored format, whose default has the single placeholder {0}.
		get { return GetValue<string>("FoundObjectMessageFormat"); }
		set { SetValue<string>("FoundObjectMessageFormat", value); }
	}

	[DefaultValue(CriteriaEvaluationBehavior.InTransaction)]
	[Category("Behavior")]
	[Description("Specifies whether to look for objects that are currently retrieved from the database, in addition to the objects in the database itself.")]
	public CriteriaEvaluationBehavior CriteriaEvaluationBehavior {
		// Returns the stored behavior, or InTransaction as registered.
		get { return GetValue<CriteriaEvaluationBehavior>("CriteriaEvaluationBehavior"); }
		set { SetValue<CriteriaEvaluationBehavior>("CriteriaEvaluationBehavior", value); }
	}

	[Category("Behavior")]
	[Description("Specifies whether to check the current business object by the Validation Rule.")]
	public bool IncludeCurrentObject {
		// Read with no registered default, unlike the other boolean values.
		get { return GetValue<bool>("IncludeCurrentObject"); }
		set { SetValue<bool>("IncludeCurrentObject", value); }
	}

	[LocalizableAttribute(true)]
	[DefaultValue("The following objects are found: ")]
	[Category("Format")]
	[Description("Specifies the text that is displayed before the list of found objects (see RuleSearchObjectProperties.FoundObjectMessageFormat).")]
	public string MessageTemplateFoundObjects {
		// Falls back to the shared found-objects template through its calculator.
		get { return GetValue<string>("MessageTemplateFoundObjects"); }
		set { SetValue<string>("MessageTemplateFoundObjects", value); }
	}

	[TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
	[Category("Data")]
	[Description("If the Validation Rule is applied to a collection property, specifies the type in which the collection property is declared.")]
	public Type TargetCollectionOwnerType {
		// Uses the same string-to-type converter as LooksFor.
		get { return GetValue<Type>("TargetCollectionOwnerType"); }
		set { SetValue<Type>("TargetCollectionOwnerType", value); }
	}

	[Category("Data")]
	[Description("Specifies the collection property for which the current Validation Rule will be checked.")]
	public string TargetCollectionPropertyName {
		get { return GetValue<string>("TargetCollectionPropertyName"); }
		set {
			// The logic hook runs first and gets the new value; if it throws, SetValue is not
			// reached and the old name stays stored.
			RuleCollectionPropertyPropertiesLogic.BeforeSet_TargetCollectionPropertyName(this, value);
			SetValue<string>("TargetCollectionPropertyName", value);
		}
	}

	[LocalizableAttribute(true)]
	[DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
	[Category("Format")]
	[Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
	public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria {
		// Falls back through the calculator to the shared collection-criteria template.
		get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria"); }
		set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value); }
	}

	[LocalizableAttribute(true)]
	[DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
	[Category("Format")]
	[Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
	public string MessageTemplateCollectionValidationMessageSuffix {
		// Falls back through the calculator to the shared collection suffix template.
		get { return GetValue<string>("MessageTemplateCollectionValidationMessageSuffix"); }
		set { SetValue<string>("MessageTemplateCollectionValidationMessageSuffix", value); }
	}

	[LocalizableAttribute(true)]
	[Description("Specifies the name of the Validation Rule.")]
	public string Name {
		// When no name is stored, the value comes from RuleBasePropertiesLogic.Get_Name.
		get { return GetValue<string>("Name"); }
		set { SetValue<string>("Name", value); }
	}

	[LocalizableAttribute(true)]
	[Category("Format")]
	[Description("Specifies custom informational text displayed in a validation error message for a broken Validation Rule instead of the default message templates specified in the MessageTemplate… properties.")]
	public string CustomMessageTemplate {
		// No default is registered for this key, so there is no fallback to the shared templates.
		get { return GetValue<string>("CustomMessageTemplate"); }
		set { SetValue<string>("CustomMessageTemplate", value); }
	}

	[TypeConverter("DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
	[Category("Data")]
	[RefreshProperties(RefreshProperties.All)]
	[Description("Specifies the type of the object for which the Validation Rule will be checked.")]
	public Type TargetType {
		get { return GetValue<Type>("TargetType"); }
		set {
			// The hook sees the new type before it is stored; RefreshProperties.All on this
			// property asks the property grid to reload every property after a change.
			RuleBasePropertiesLogic.BeforeSet_TargetType(this, value);
			SetValue<Type>("TargetType", value);
		}
	}

	[Category("Behavior")]
	[DefaultValue(ValidationResultType.Error)]
	public ValidationResultType ResultType {
		// Returns the stored result type, or Error as registered.
		get { return GetValue<ValidationResultType>("ResultType"); }
		set { SetValue<ValidationResultType>("ResultType", value); }
	}

	[Category("Behavior")]
	[TypeConverter("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
	[Description("Specifies the Contexts for checking the current Validation Rule.")]
	public string TargetContextIDs {
		// Stored as one string; the registered converter handles how it is edited.
		get { return GetValue<string>("TargetContextIDs"); }
		set { SetValue<string>("TargetContextIDs", value); }
	}

	[DefaultValue(false)]
	[Category("Behavior")]
	[Description("Specifies whether the Validation Rule is applied directly.")]
	public bool InvertResult {
		// Returns the stored flag, or false as registered.
		get { return GetValue<bool>("InvertResult"); }
		set { SetValue<bool>("InvertResult", value); }
	}

	[DefaultValue(true)]
	[Category("Behavior")]
	[Description("Specifies whether the Validation Rule is checked for the properties that are set to null (Nothing in VB), an empty string (for string type properties) or a minimal date (for DateTime type properties).")]
	public bool SkipNullOrEmptyValues {
		// Returns the stored flag, or true as registered.
		get { return GetValue<bool>("SkipNullOrEmptyValues"); }
		set { SetValue<bool>("SkipNullOrEmptyValues", value); }
	}

	[LocalizableAttribute(true)]
	[DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
	[Category("Format")]
	[Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
	public string MessageTemplateSkipNullOrEmptyValues {
		// Falls back through the calculator to the shared skip-empty template.
		get { return GetValue<string>("MessageTemplateSkipNullOrEmptyValues"); }
		set { SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value); }
	}

	[LocalizableAttribute(true)]
	[DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
	[Category("Format")]
	[Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
	public string MessageTemplateTargetDoesNotSatisfyTargetCriteria {
		// Falls back through the calculator to the shared target-criteria template.
		get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria"); }
		set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value); }
	}

	[Category("Behavior")]
	[Description("Specifies the criteria that must be satisfied by the validated object to allow checking the Validation Rule.")]
	[Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
	public string TargetCriteria {
		// Stored as plain text with no default; the Editor attribute only chooses the criteria
		// editor used to change it.
		get { return GetValue<string>("TargetCriteria"); }
		set { SetValue<string>("TargetCriteria", value); }
	}
}
