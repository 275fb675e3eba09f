/*
 * Describes one criteria-based validation rule as a node of the application model. Each setting is
 * a typed property, stored in the node's value table under a string name. InitializeNodeInfo
 * registers each setting's type, converter and default, and must run on a ModelNodeInfo before
 * Create builds nodes from it, because every getter and setter looks values up by those same
 * names. Plain defaults are constants. The message templates and the name come from calculators,
 * where a static entry point forwards to an instance method on the node. The template calculators
 * read shared text from the Validation.ErrorMessageTemplates node under the model root, and two
 * setters run a logic hook before storing.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.Persistent.Validation;
using DevExpress.ExpressApp.Validation;

/// <summary>
/// The class implements the model interfaces and the rule property interfaces, so the same node can
/// be passed wherever either view of a criteria rule is expected.
/// </summary>
public class ModelRuleCriteria : ModelNode, IModelRuleCriteria, IModelRuleBase, IModelNode, IRuleCriteriaProperties, IRuleCollectionPropertyProperties, IRuleBaseProperties {
    /// <summary>
    /// Only forwards to the constructor and returns the new node typed as ModelNode.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelRuleCriteria(nodeInfo, nodeId);
    }

    /// <summary>
    /// Each name passed here is the key its property uses with GetValue and SetValue, so renaming
    /// one side alone breaks the link. The third argument is true for exactly the settings marked
    /// Localizable below. The last argument, where it is not empty, is the same converter named in
    /// that property's TypeConverter attribute.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // Criteria and TargetCriteria are registered as plain strings, and nothing in this class
        // parses them.
        nodeInfo.AddValueInfo("Criteria", typeof(string), false, false, string.Empty, string.Empty);
        nodeInfo.AddValueInfo("MessageTemplateMustSatisfyCriteria", typeof(string), true, false, string.Empty, string.Empty);
        // AddDefaultValue with a calculator supplies the value when none is set on the node. The
        // calculator receives the node, and the static helpers below cast it back to
        // ModelRuleCriteria.
        nodeInfo.AddDefaultValue("MessageTemplateMustSatisfyCriteria", new ModelValueDefaultCalculator(GetMessageTemplateMustSatisfyCriteriaDefaultValue), null);
        nodeInfo.AddValueInfo("UsedProperties", typeof(string), false, false, string.Empty, string.Empty);
        // Type-valued settings go through StringToTypeConverter, matching the TypeConverter
        // attribute on TargetCollectionOwnerType.
        nodeInfo.AddValueInfo("TargetCollectionOwnerType", typeof(Type), false, false, string.Empty, "DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddValueInfo("TargetCollectionPropertyName", typeof(string), false, false, string.Empty, string.Empty);
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true, false, string.Empty, string.Empty);
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue), null);
        nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true, false, string.Empty, string.Empty);
        nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue), null);
        nodeInfo.AddValueInfo("Name", typeof(string), true, false, string.Empty, string.Empty);
        // Name has no constant default; its default is computed from this node by
        // RuleBasePropertiesLogic.Get_Name.
        nodeInfo.AddDefaultValue("Name", new ModelValueDefaultCalculator(GetNameDefaultValue), null);
        nodeInfo.AddValueInfo("CustomMessageTemplate", typeof(string), true, false, string.Empty, string.Empty);
        nodeInfo.AddValueInfo("TargetType", typeof(Type), false, false, string.Empty, "DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddValueInfo("ResultType", typeof(ValidationResultType), false, false, string.Empty, string.Empty);
        // The constant defaults for ResultType (Error), InvertResult (false) and
        // SkipNullOrEmptyValues (true) repeat the DefaultValue attributes on the properties.
        // Changing one without the other makes the attribute and the registered default disagree.
        nodeInfo.AddDefaultValue("ResultType", ValidationResultType.Error);
        nodeInfo.AddValueInfo("TargetContextIDs", typeof(string), false, false, string.Empty, "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddValueInfo("InvertResult", typeof(bool), false, false, string.Empty, string.Empty);
        nodeInfo.AddDefaultValue("InvertResult", false);
        nodeInfo.AddValueInfo("SkipNullOrEmptyValues", typeof(bool), false, false, string.Empty, string.Empty);
        nodeInfo.AddDefaultValue("SkipNullOrEmptyValues", true);
        nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, string.Empty, string.Empty);
        nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), null);
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, string.Empty, string.Empty);
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), null);
        nodeInfo.AddValueInfo("TargetCriteria", typeof(string), false, false, string.Empty, string.Empty);
    }

    /// <summary>
    /// ModelValueDefaultCalculator wraps static entry points like this one. The cast throws
    /// InvalidCastException if the calculator is attached to a node of another class.
    /// </summary>
    public static object GetMessageTemplateMustSatisfyCriteriaDefaultValue(ModelNode node) {
        return ((ModelRuleCriteria)node).GetMessageTemplateMustSatisfyCriteriaDefaultValue();
    }

    /// <summary>
    /// Walks from the model root to the application-wide criteria templates. Root must implement
    /// IModelApplicationValidation, and its ErrorMessageTemplates node must implement
    /// IModelValidationDefaultErrorMessageTemplatesExtender, or the cast throws whenever this
    /// default is read.
    /// </summary>
    private object GetMessageTemplateMustSatisfyCriteriaDefaultValue() {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCriteria.MessageTemplateMustSatisfyCriteria;
    }

    public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node) {
        return ((ModelRuleCriteria)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
    }

    private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
        // Follows the same path, then casts the RuleCriteria templates node to
        // IModelMessageTemplateRuleCollectionProperty to reach the collection message. The suffix
        // default below uses the same cast.
        return((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCriteria).MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
    }

    public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node) {
        return ((ModelRuleCriteria)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
    }

    private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
        return ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCriteria).MessageTemplateCollectionValidationMessageSuffix;
    }

    public static object GetNameDefaultValue(ModelNode node) {
        return ((ModelRuleCriteria)node).GetNameDefaultValue();
    }

    /// <summary>
    /// Unlike the template defaults, the name is not read from the root; the node itself is handed
    /// to RuleBasePropertiesLogic.Get_Name.
    /// </summary>
    private object GetNameDefaultValue() {
        return RuleBasePropertiesLogic.Get_Name(this);
    }

    public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
        return ((ModelRuleCriteria)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
    }

    private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
        // The two rule-base templates, for skipped empty values and unmet target criteria, come
        // through IModelMessageTemplateRuleBase. The templates node must therefore implement all
        // three interfaces this class casts it to.
        return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCriteria).MessageTemplateSkipNullOrEmptyValues;
    }

    public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
        return ((ModelRuleCriteria)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
    }

    private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
        return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCriteria).MessageTemplateTargetDoesNotSatisfyTargetCriteria;
    }

    /// <summary>
    /// Only forwards to ModelNode; the getters expect the ModelNodeInfo to have been set up by
    /// InitializeNodeInfo.
    /// </summary>
    public ModelRuleCriteria(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }

    [Category("Data")]
    [Description("Specifies the criteria that must be satisfied by the objects of the type set for the RuleBaseProperties.TargetType property.")]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string Criteria {
        // The Editor attribute above names the criteria editor control for the model editor; the
        // value is held as a string.
        get { return GetValue<string>("Criteria"); }
        set { SetValue<string>("Criteria", value); }
    }

    /// <summary>
    /// The DefaultValue text here is attribute metadata. When nothing is set, the value comes from
    /// the root templates through the calculator registered in InitializeNodeInfo. Braced names
    /// such as {TargetObject} and {Criteria} are part of the template text, and this class keeps
    /// them as they are.
    /// </summary>
    [Localizable(true)]
    [DefaultValue("The \"{TargetObject}\" object must satisfy the following criteria: \"{Criteria}\".")]
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    public string MessageTemplateMustSatisfyCriteria {
        get { return GetValue<string>("MessageTemplateMustSatisfyCriteria"); }
        set { SetValue<string>("MessageTemplateMustSatisfyCriteria", value); }
    }

    [Category("Data")]
    [Description("Specifies the names of the properties to be highlighted when the Validation Rule is broken.")]
    public string UsedProperties {
        // UsedProperties is a single string with no converter; this class does not split or check
        // the names it holds.
        get { return GetValue<string>("UsedProperties"); }
        set { SetValue<string>("UsedProperties", value); }
    }

    [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [Category("Data")]
    [Description("If the Validation Rule is applied to a collection property, specifies the type in which the collection property is declared.")]
    public Type TargetCollectionOwnerType {
        // Read as a Type through its registered converter. Together with
        // TargetCollectionPropertyName, it identifies the collection property the rule targets.
        get { return GetValue<Type>("TargetCollectionOwnerType"); }
        set { SetValue<Type>("TargetCollectionOwnerType", value); }
    }

    [Category("Data")]
    [Description("Specifies the collection property for which the current Validation Rule will be checked.")]
    public string TargetCollectionPropertyName {
        get { return GetValue<string>("TargetCollectionPropertyName"); }
        set {
            // The hook runs before the value is stored, so it can still read the old
            // TargetCollectionPropertyName on this node alongside the new one. If it throws,
            // nothing is stored.
            RuleCollectionPropertyPropertiesLogic.BeforeSet_TargetCollectionPropertyName(this, value);
            SetValue<string>("TargetCollectionPropertyName", value);
        }
    }

    /// <summary>
    /// {TargetCollectionOwnerType} and {TargetCollectionPropertyName} match the two collection
    /// settings of this same rule, while {Id} is not a property of this class.
    /// </summary>
    [Localizable(true)]
    [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
    [Category("Format")]
    [Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
    public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria {
        get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria"); }
        set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value); }
    }

    [Localizable(true)]
    [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
    [Category("Format")]
    [Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
    public string MessageTemplateCollectionValidationMessageSuffix {
        get { return GetValue<string>("MessageTemplateCollectionValidationMessageSuffix"); }
        set { SetValue<string>("MessageTemplateCollectionValidationMessageSuffix", value); }
    }

    [Localizable(true)]
    [Description("Specifies the name of the Validation Rule.")]
    public string Name {
        // When nothing is set, reading Name runs the Get_Name calculator, so it is not a plain
        // stored-value lookup.
        get { return GetValue<string>("Name"); }
        set { SetValue<string>("Name", value); }
    }

    [Localizable(true)]
    [Category("Format")]
    [Description("Specifies custom informational text displayed in a validation error message for a broken Validation Rule instead of the default message templates specified in the MessageTemplate… properties.")]
    public string CustomMessageTemplate {
        // Unlike the other templates, CustomMessageTemplate has neither a calculator nor a
        // constant default.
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
            // Same order as for TargetCollectionPropertyName: the TargetType hook runs first, and
            // if it throws, the new type is not stored.
            RuleBasePropertiesLogic.BeforeSet_TargetType(this, value);
            SetValue<Type>("TargetType", value);
        }
    }

    [Category("Behavior")]
    [DefaultValue(ValidationResultType.Error)]
    public ValidationResultType ResultType {
        get { return GetValue<ValidationResultType>("ResultType"); }
        set { SetValue<ValidationResultType>("ResultType", value); }
    }

    [Category("Behavior")]
    [TypeConverter("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [Description("Specifies the Contexts for checking the current Validation Rule.")]
    public string TargetContextIDs {
        // The contexts are one string, shown through DefaultValidationContextsConverter; this
        // class does not parse or split it.
        get { return GetValue<string>("TargetContextIDs"); }
        set { SetValue<string>("TargetContextIDs", value); }
    }

    [DefaultValue(false)]
    [Category("Behavior")]
    [Description("Specifies whether the Validation Rule is applied directly.")]
    public bool InvertResult {
        get { return GetValue<bool>("InvertResult"); }
        set { SetValue<bool>("InvertResult", value); }
    }

    [DefaultValue(true)]
    [Category("Behavior")]
    [Description("Specifies whether the Validation Rule is checked for the properties that are set to null (Nothing in VB), an empty string (for string type properties) or a minimal date (for DateTime type properties).")]
    public bool SkipNullOrEmptyValues {
        // Defaults to true both in InitializeNodeInfo and in the attribute. The
        // MessageTemplateSkipNullOrEmptyValues text describes the case where a rule is skipped
        // because of an empty value.
        get { return GetValue<bool>("SkipNullOrEmptyValues"); }
        set { SetValue<bool>("SkipNullOrEmptyValues", value); }
    }

    [Localizable(true)]
    [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
    public string MessageTemplateSkipNullOrEmptyValues {
        get { return GetValue<string>("MessageTemplateSkipNullOrEmptyValues"); }
        set { SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value); }
    }

    [Localizable(true)]
    [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
    public string MessageTemplateTargetDoesNotSatisfyTargetCriteria {
        get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria"); }
        set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value); }
    }

    [Category("Behavior")]
    [Description("Specifies the criteria that must be satisfied by the validated object to allow checking the Validation Rule.")]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string TargetCriteria {
        // Per the descriptions, TargetCriteria decides whether the rule is checked at all, while
        // Criteria is what a checked object must satisfy. When TargetCriteria is not met, the
        // MessageTemplateTargetDoesNotSatisfyTargetCriteria text applies.
        get { return GetValue<string>("TargetCriteria"); }
        set { SetValue<string>("TargetCriteria", value); }
    }
}
