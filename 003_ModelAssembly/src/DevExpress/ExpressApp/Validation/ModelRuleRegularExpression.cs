/*
 * Defines the application-model node for a regular-expression validation rule. Each rule setting
 * is stored as a named value on the underlying model node. The static InitializeNodeInfo registers
 * every value name with its type, converter and default, and Create builds a node from that
 * registered info. The typed properties then read and write those same names through GetValue and
 * SetValue, so a key string that differs from its registration breaks that property. Unset message
 * templates fall back to the matching template under the root's Validation.ErrorMessageTemplates
 * node. Editing that shared template therefore changes every rule that has not overridden it.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.Utils;
using DevExpress.ExpressApp.Validation;
using DevExpress.Persistent.Base;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.Persistent.Validation;
namespace DevExpress.ExpressApp.Validation
{
	/// <summary>
	/// Implements the rule interface purely as typed wrappers over string-keyed node values; the
	/// class declares no fields, so all state lives in the base node's value store.
	/// </summary>
	public class ModelRuleRegularExpression : Model.Core.ModelNode, IModelRuleRegularExpression
	{
		/// <summary>
		/// Factory matching the node-creation delegate shape; it only forwards to the constructor,
		/// so any per-node setup has to come from the registrations in InitializeNodeInfo rather
		/// than from here.
		/// </summary>
		public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
		{
		    return new ModelRuleRegularExpression(nodeInfo, nodeId);
		}
		/// <summary>
		/// Must run on a node info before nodes built from it read values, because every property
		/// getter and setter looks its value up by a name registered here. In each AddValueInfo
		/// call, the first flag is true exactly for the properties marked Localizable(true) below.
		/// The last argument repeats the TypeConverter name the matching property declares, or is
		/// empty when it declares none.
		/// </summary>
		public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
			nodeInfo.AddValueInfo("Pattern", typeof(string), true, false, "", "");
			nodeInfo.AddValueInfo("MessageTemplateMustMatchPattern", typeof(string), true, false, "", "");
			// Registers a delegate rather than a constant, so this default is derived from another
			// node in the model tree. A static wrapper is needed because the delegate is handed
			// only the base ModelNode.
			nodeInfo.AddDefaultValue("MessageTemplateMustMatchPattern", new ModelValueDefaultCalculator(GetMessageTemplateMustMatchPatternDefaultValue), (string)null);
			nodeInfo.AddValueInfo("TargetPropertyName", typeof(string), false, false, "", "");
			nodeInfo.AddValueInfo("TargetCollectionOwnerType", typeof(Type), false, false, "", "DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
			nodeInfo.AddValueInfo("TargetCollectionPropertyName", typeof(string), false, false, "", "");
			nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true, false, "", "");
			nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue), (string)null);
			nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true, false, "", "");
			nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue), (string)null);
			nodeInfo.AddValueInfo("Name", typeof(string), true, false, "", "");
			nodeInfo.AddDefaultValue("Name", new ModelValueDefaultCalculator(GetNameDefaultValue), (string)null);
			nodeInfo.AddValueInfo("CustomMessageTemplate", typeof(string), true, false, "", "");
			nodeInfo.AddValueInfo("TargetType", typeof(Type), false, false, "", "DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
			nodeInfo.AddValueInfo("ResultType", typeof(ValidationResultType), false, false, "", "");
			// A plain constant default, which means an unset rule reports its failures as errors.
			nodeInfo.AddDefaultValue("ResultType", ValidationResultType.Error);
			nodeInfo.AddValueInfo("TargetContextIDs", typeof(string), false, false, "", "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
			nodeInfo.AddValueInfo("InvertResult", typeof(bool), false, false, "", "");
			nodeInfo.AddDefaultValue("InvertResult", false);
			nodeInfo.AddValueInfo("SkipNullOrEmptyValues", typeof(bool), false, false, "", "");
			// Unlike InvertResult's false default, this one is true, so unset rules skip null or
			// empty targets.
			nodeInfo.AddDefaultValue("SkipNullOrEmptyValues", true);
			nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
			nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), (string)null);
			nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, "", "");
			nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), (string)null);
			nodeInfo.AddValueInfo("TargetCriteria", typeof(string), false, false, "", "");
		}
		/// <summary>
		/// Static bridge used as a default calculator. The cast throws InvalidCastException if the
		/// delegate is ever given a node of another class, so each bridge must stay paired with
		/// this class's registrations.
		/// </summary>
		public static object GetMessageTemplateMustMatchPatternDefaultValue(ModelNode node)
		{
		    return ((ModelRuleRegularExpression)node).GetMessageTemplateMustMatchPatternDefaultValue();
		}
		private object GetMessageTemplateMustMatchPatternDefaultValue()
		{
		    // Walks from Root to the shared templates for regular-expression rules and returns the
		    // matching one. The casts assume Root implements IModelApplicationValidation and that
		    // the templates node implements the extender interface; otherwise an
		    // InvalidCastException is thrown.
		    return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleRegularExpression.MessageTemplateMustMatchPattern;
		}
		public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node)
		{
		    return ((ModelRuleRegularExpression)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
		}
		private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue()
		{
		    // The same shared templates node is cast to the collection-property template interface
		    // to reach the collection-specific messages. The suffix getter below follows the
		    // identical path.
		    return ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleRegularExpression).MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
		}
		public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node)
		{
		    return ((ModelRuleRegularExpression)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
		}
		private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue()
		{
		    return ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleRegularExpression).MessageTemplateCollectionValidationMessageSuffix;
		}
		public static object GetNameDefaultValue(ModelNode node)
		{
		    return ((ModelRuleRegularExpression)node).GetNameDefaultValue();
		}
		/// <summary>
		/// Unlike the message templates, the default name is not read from the templates node;
		/// instead, the shared rule-properties logic is given this node and produces the name.
		/// </summary>
		private object GetNameDefaultValue()
		{
		    return RuleBasePropertiesLogic.Get_Name(this);
		}
		public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node)
		{
		    return ((ModelRuleRegularExpression)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
		}
		private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue()
		{
		    // These two templates are reached through the base rule template interface rather than
		    // the collection one, but still from the regular-expression entry of the shared
		    // templates.
		    return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleRegularExpression).MessageTemplateSkipNullOrEmptyValues;
		}
		public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node)
		{
		    return ((ModelRuleRegularExpression)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
		}
		private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue()
		{
		    return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleRegularExpression).MessageTemplateTargetDoesNotSatisfyTargetCriteria;
		}
		/// <summary>
		/// Public, and called by Create; it only passes the node info and id to the base node.
		/// </summary>
		public ModelRuleRegularExpression(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
		/// <summary>
		/// Stored as text and marked localizable, so model translations can supply their own
		/// pattern value.
		/// </summary>
		[LocalizableAttribute(true),
		CategoryAttribute("Data"),
		DescriptionAttribute("Specifies the pattern which the target property must match.")]
		public string Pattern
		{
		    get { return GetValue<string>("Pattern"); }
		    set { SetValue<string>("Pattern", value); }
		}
		/// <summary>
		/// The DefaultValue text shows the usual message, with {TargetPropertyName} and {Pattern}
		/// placeholders that name this rule's own properties. When no value is set, the node falls
		/// back to the calculator registered in InitializeNodeInfo.
		/// </summary>
		[LocalizableAttribute(true),
		CategoryAttribute("Format"),
		DefaultValue("\"{TargetPropertyName}\" must match the following pattern: \"{Pattern}\"."),
		DescriptionAttribute("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
		public string MessageTemplateMustMatchPattern
		{
		    get { return GetValue<string>("MessageTemplateMustMatchPattern"); }
		    set { SetValue<string>("MessageTemplateMustMatchPattern", value); }
		}
		[CategoryAttribute("Data"),
		DescriptionAttribute("Specifies the property which must satisfy the Validation Rule.")]
		public string TargetPropertyName
		{
		    get { return GetValue<string>("TargetPropertyName"); }
		    // The hook runs before SetValue, while the previous value is still stored. If the hook
		    // throws, the new name is never written.
		    set { 
		RulePropertyValuePropertiesLogic.BeforeSet_TargetPropertyName(this, value);
		SetValue<string>("TargetPropertyName", value); }
		}
		/// <summary>
		/// Held as a Type but edited as text through StringToTypeConverter, which
		/// InitializeNodeInfo also registers for this value.
		/// </summary>
		[CategoryAttribute("Data"),
		TypeConverterAttribute("DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a"),
		DescriptionAttribute("If the Validation Rule is applied to a collection property, specifies the type in which the collection property is declared.")]
		public System.Type TargetCollectionOwnerType
		{
		    get { return GetValue<System.Type>("TargetCollectionOwnerType"); }
		    set { SetValue<System.Type>("TargetCollectionOwnerType", value); }
		}
		[CategoryAttribute("Data"),
		DescriptionAttribute("Specifies the collection property for which the current Validation Rule will be checked.")]
		public string TargetCollectionPropertyName
		{
		    get { return GetValue<string>("TargetCollectionPropertyName"); }
		    set { 
		// Follows the same order as TargetPropertyName: the collection-property hook sees the new
		// value first and can stop the write by throwing.
		RuleCollectionPropertyPropertiesLogic.BeforeSet_TargetCollectionPropertyName(this, value);
		SetValue<string>("TargetCollectionPropertyName", value); }
		}
		[LocalizableAttribute(true),
		CategoryAttribute("Format"),
		DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection."),
		DescriptionAttribute("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
		public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria
		{
		    get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria"); }
		    set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value); }
		}
		[LocalizableAttribute(true),
		CategoryAttribute("Format"),
		DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements)."),
		DescriptionAttribute("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
		public string MessageTemplateCollectionValidationMessageSuffix
		{
		    get { return GetValue<string>("MessageTemplateCollectionValidationMessageSuffix"); }
		    set { SetValue<string>("MessageTemplateCollectionValidationMessageSuffix", value); }
		}
		/// <summary>
		/// When no name is set, GetNameDefaultValue supplies one through the shared rule-properties
		/// logic.
		/// </summary>
		[LocalizableAttribute(true),
		DescriptionAttribute("Specifies the name of the Validation Rule.")]
		public string Name
		{
		    get { return GetValue<string>("Name"); }
		    set { SetValue<string>("Name", value); }
		}
		/// <summary>
		/// Unlike the other templates, this value has no registered default calculator or constant.
		/// </summary>
		[LocalizableAttribute(true),
		CategoryAttribute("Format"),
		DescriptionAttribute("Specifies custom informational text displayed in a validation error message for a broken Validation Rule instead of the default message templates specified in the MessageTemplate… properties.")]
		public string CustomMessageTemplate
		{
		    get { return GetValue<string>("CustomMessageTemplate"); }
		    set { SetValue<string>("CustomMessageTemplate", value); }
		}
		[CategoryAttribute("Data"),
		RefreshPropertiesAttribute(RefreshProperties.All),
		TypeConverterAttribute("DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a"),
		DescriptionAttribute("Specifies the type of the object for which the Validation Rule will be checked.")]
		public Type TargetType
		{
		    get { return GetValue<Type>("TargetType"); }
		    set { 
		// Uses the same check-then-store order as the other target setters. RefreshProperties.All
		// makes a property grid re-query all properties after TargetType changes.
		RuleBasePropertiesLogic.BeforeSet_TargetType(this, value);
		SetValue<Type>("TargetType", value); }
		}
		/// <summary>
		/// The attribute default must match the constant registered in InitializeNodeInfo.
		/// Otherwise a property grid's reset and bold-when-changed display would disagree with the
		/// model default.
		/// </summary>
		[CategoryAttribute("Behavior"),
		DefaultValue(ValidationResultType.Error)]
		public ValidationResultType ResultType
		{
		    get { return GetValue<ValidationResultType>("ResultType"); }
		    set { SetValue<ValidationResultType>("ResultType", value); }
		}
		/// <summary>
		/// The context IDs are kept as one string. DefaultValidationContextsConverter, also
		/// registered for this value, converts it in editors.
		/// </summary>
		[CategoryAttribute("Behavior"),
		TypeConverterAttribute("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a"),
		DescriptionAttribute("Specifies the Contexts for checking the current Validation Rule.")]
		public string TargetContextIDs
		{
		    get { return GetValue<string>("TargetContextIDs"); }
		    set { SetValue<string>("TargetContextIDs", value); }
		}
		/// <summary>
		/// Defaults to false, consistent with the constant registered for this value.
		/// </summary>
		[DefaultValue(false),
		CategoryAttribute("Behavior"),
		DescriptionAttribute("Specifies whether the Validation Rule is applied directly.")]
		public bool InvertResult
		{
		    get { return GetValue<bool>("InvertResult"); }
		    set { SetValue<bool>("InvertResult", value); }
		}
		/// <summary>
		/// Defaults to true in both the attribute and the registration, so both sides must change
		/// together.
		/// </summary>
		[DefaultValue(true),
		CategoryAttribute("Behavior"),
		DescriptionAttribute("Specifies whether the Validation Rule is checked for the properties that are set to null (Nothing in VB), an empty string (for string type properties) or a minimal date (for DateTime type properties).")]
		public bool SkipNullOrEmptyValues
		{
		    get { return GetValue<bool>("SkipNullOrEmptyValues"); }
		    set { SetValue<bool>("SkipNullOrEmptyValues", value); }
		}
		/// <summary>
		/// Like the other message templates, this one falls back to the shared regular-expression
		/// template when unset.
		/// </summary>
		[LocalizableAttribute(true),
		CategoryAttribute("Format"),
		DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty."),
		DescriptionAttribute("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
		public string MessageTemplateSkipNullOrEmptyValues
		{
		    get { return GetValue<string>("MessageTemplateSkipNullOrEmptyValues"); }
		    set { SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value); }
		}
		/// <summary>
		/// The fallback is read through the base rule template interface, the same way as the
		/// skip-empty message above.
		/// </summary>
		[LocalizableAttribute(true),
		CategoryAttribute("Format"),
		DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria."),
		DescriptionAttribute("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
		public string MessageTemplateTargetDoesNotSatisfyTargetCriteria
		{
		    get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria"); }
		    set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value); }
		}
		/// <summary>
		/// The criteria are kept as a plain string with no default. The Editor attribute names its
		/// designer control and the UITypeEditor base by string, so this assembly needs no
		/// compile-time reference to either.
		/// </summary>
		[CategoryAttribute("Behavior"),
		DescriptionAttribute("Specifies the criteria that must be satisfied by the validated object to allow checking the Validation Rule."),
		EditorAttribute("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public string TargetCriteria
		{
		    get { return GetValue<string>("TargetCriteria"); }
		    set { SetValue<string>("TargetCriteria", value); }
		}
	}
}
