/*
 * Defines the model node for a required-field validation rule. Every setting is kept in the node's
 * value table under a string key and read or written through typed GetValue and SetValue calls.
 * InitializeNodeInfo registers each key with its type, converter and default, so it must run on
 * the node info before nodes built by Create or the constructor are read. Message-template and
 * Name defaults are worked out by calculators at read time; the template ones walk from Root to
 * the application-wide error message templates. Three setters call a shared BeforeSet hook before
 * storing the new value.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Validation;
using DevExpress.Persistent.Validation;

public class ModelRuleRequiredField : ModelNode, IModelRuleRequiredField {
    /// <summary>
    /// Builds a node from the given node info and id by calling the public constructor, and returns
    /// it typed as the base ModelNode.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId){
        return new ModelRuleRequiredField(nodeInfo, nodeId);
    }
    /// <summary>
    /// Registers one value entry per property key. The third argument is true for exactly the
    /// properties marked Localizable(true) below. The last argument repeats the TypeConverter name
    /// found on the matching property. Keys given a default here also get either a constant or a
    /// calculator that runs per node.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("SkipNullOrEmptyValues", typeof(bool), false, false, "", "");
        // This constant false matches the DefaultValue(false) attribute on the property.
        nodeInfo.AddDefaultValue("SkipNullOrEmptyValues", false);
        nodeInfo.AddValueInfo("MessageTemplateMustNotBeEmpty", typeof(string), true, false, "", "");
        // The calculator is passed as a delegate and is evaluated against a particular node, so
        // the default can depend on that node's model tree rather than being fixed at
        // registration.
        nodeInfo.AddDefaultValue("MessageTemplateMustNotBeEmpty", new ModelValueDefaultCalculator(GetMessageTemplateMustNotBeEmptyDefaultValue), null);
        nodeInfo.AddValueInfo("TargetPropertyName", typeof(string), false, false, "", "");
        // This converter name must stay identical to the TypeConverter attribute on
        // TargetCollectionOwnerType, or the registered value info and the property would disagree.
        nodeInfo.AddValueInfo("TargetCollectionOwnerType", typeof(Type), false, false, "", "DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddValueInfo("TargetCollectionPropertyName", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue), null);
        nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue), null);
        // Name is registered as localizable and gets its default from a calculator, not from a
        // constant.
        nodeInfo.AddValueInfo("Name", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("Name", new ModelValueDefaultCalculator(GetNameDefaultValue), null);
        // No default is registered for CustomMessageTemplate, unlike each MessageTemplate key that
        // has a calculator.
        nodeInfo.AddValueInfo("CustomMessageTemplate", typeof(string), true, false, "", "");
        nodeInfo.AddValueInfo("TargetType", typeof(Type), false, false, "", "DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddValueInfo("ResultType", typeof(ValidationResultType), false, false, "", "");
        // Error is the constant default here and also in the DefaultValue attribute on ResultType;
        // both must change together.
        nodeInfo.AddDefaultValue("ResultType", ValidationResultType.Error);
        nodeInfo.AddValueInfo("TargetContextIDs", typeof(string), false, false, "", "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddValueInfo("InvertResult", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("InvertResult", false);
        nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), null);
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), null);
        // TargetCriteria, like TargetPropertyName, TargetType and the other Target keys, is
        // registered without any default.
        nodeInfo.AddValueInfo("TargetCriteria", typeof(string), false, false, "", "");
    }
    /// <summary>
    /// Static entry point handed to the calculator; it casts the node to this class, so an
    /// InvalidCastException is thrown if the calculator is ever called with a node of another
    /// class.
    /// </summary>
    public static object GetMessageTemplateMustNotBeEmptyDefaultValue(ModelNode node) {
        return ((ModelRuleRequiredField)node).GetMessageTemplateMustNotBeEmptyDefaultValue();
    }
    private object GetMessageTemplateMustNotBeEmptyDefaultValue()
    {
        // Casts Root to the validation application interface and the ErrorMessageTemplates node to
        // the extender; either cast throws InvalidCastException if the model does not implement
        // it. The shared template is read fresh on every call, so a change at the application
        // level shows up in every rule that has no value of its own.
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleRequiredField.MessageTemplateMustNotBeEmpty;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node) {
        return ((ModelRuleRequiredField)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
    }
    private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue()
    {
        // The RuleRequiredField template node is cast once more to the collection-property
        // template interface, which is where the collection-criteria template is read from.
        return ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleRequiredField).MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
    }
    public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node) {
        return ((ModelRuleRequiredField)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
    }
    private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue()
    {
        // Same chain as the collection-criteria default, ending at the collection message suffix
        // template.
        return ((IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleRequiredField).MessageTemplateCollectionValidationMessageSuffix;
    }
    public static object GetNameDefaultValue(ModelNode node) {
        return ((ModelRuleRequiredField)node).GetNameDefaultValue();
    }
    private object GetNameDefaultValue()
    {
        // The default name is not computed here but delegated to the shared rule logic, passing
        // this node.
        return RuleBasePropertiesLogic.Get_Name(this);
    }

    public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
        return ((ModelRuleRequiredField)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
    }
    private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue()
    {
        // Here the template node is cast to the base rule template interface, since the skip-null
        // template is read through that interface.
        return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleRequiredField).MessageTemplateSkipNullOrEmptyValues;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
        return ((ModelRuleRequiredField)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
    }
    private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue()
    {
        // Same base-interface chain, ending at the target-criteria template.
        return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleRequiredField).MessageTemplateTargetDoesNotSatisfyTargetCriteria;
    }

    /// <summary>
    /// The constructor only hands its arguments to the base; no values are set here, as all
    /// defaults come from the registrations in InitializeNodeInfo.
    /// </summary>
    public ModelRuleRequiredField(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }

    [DefaultValue(false)]
    [Category("Behavior")]
    [Description("Specifies whether the Validation Rule is checked for the properties that are set to null (Nothing in VB), an empty string (for string type properties) or a minimal date (for DateTime type properties).")]
    public bool SkipNullOrEmptyValues {
        // The string key must match the name registered in InitializeNodeInfo exactly, or the read
        // would not find the registered value info and its default.
        get { return GetValue<bool>("SkipNullOrEmptyValues"); }
        set { SetValue<bool>("SkipNullOrEmptyValues", value); }
    }

    [Localizable(true), DefaultValue("\"{TargetPropertyName}\" must not be empty.")]
    [Category("Format")]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    public string MessageTemplateMustNotBeEmpty {
        // Reading this with no value set returns whatever the application-wide calculator yields,
        // not the literal text in the DefaultValue attribute above.
        get { return GetValue<string>("MessageTemplateMustNotBeEmpty"); }
        set { SetValue<string>("MessageTemplateMustNotBeEmpty", value); }
    }

    [Category("Data")]
    [Description("Specifies the property which must satisfy the Validation Rule.")]
    public string TargetPropertyName {
        get { return GetValue<string>("TargetPropertyName"); }
        // The hook runs before SetValue, so it still sees the old stored value; if it throws, the
        // new value is never stored.
        set { RulePropertyValuePropertiesLogic.BeforeSet_TargetPropertyName(this, value); SetValue<string>("TargetPropertyName", value); }
    }

    [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [Category("Data")]
    [Description("If the Validation Rule is applied to a collection property, specifies the type in which the collection property is declared.")]
    public Type TargetCollectionOwnerType {
        get { return GetValue<Type>("TargetCollectionOwnerType"); }
        // This setter has no hook; the converter named above is what turns a typed-in string into
        // the Type value.
        set { SetValue<Type>("TargetCollectionOwnerType", value); }
    }

    [Category("Data")]
    [Description("Specifies the collection property for which the current Validation Rule will be checked.")]
    public string TargetCollectionPropertyName {
        get { return GetValue<string>("TargetCollectionPropertyName"); }
        // As with TargetPropertyName, the collection hook runs first and an exception from it
        // leaves the stored value unchanged.
        set { RuleCollectionPropertyPropertiesLogic.BeforeSet_TargetCollectionPropertyName(this, value); SetValue<string>("TargetCollectionPropertyName", value); }
    }

    [Localizable(true), DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
    [Category("Format")]
    [Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
    public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria {
        get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria"); }
        // Reads fall back to the collection-criteria calculator while nothing is stored on this
        // node.
        set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value); }
    }

    [Localizable(true), DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
    [Category("Format")]
    [Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
    public string MessageTemplateCollectionValidationMessageSuffix {
        get { return GetValue<string>("MessageTemplateCollectionValidationMessageSuffix"); }
        set { SetValue<string>("MessageTemplateCollectionValidationMessageSuffix", value); }
    }

    [Localizable(true)]
    [Description("Specifies the name of the Validation Rule.")]
    public string Name {
        get { return GetValue<string>("Name"); }
        // Without a stored value, the Name getter returns the result of the shared logic's
        // Get_Name for this node.
        set { SetValue<string>("Name", value); }
    }

    [Localizable(true)]
    [Category("Format")]
    [Description("Specifies custom informational text displayed in a validation error message for a broken Validation Rule instead of the default message templates specified in the MessageTemplate… properties.")]
    public string CustomMessageTemplate {
        get { return GetValue<string>("CustomMessageTemplate"); }
        // Because no default is registered, this reads back only what was stored on this node.
        set { SetValue<string>("CustomMessageTemplate", value); }
    }

    [TypeConverter("DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [Category("Data")]
    [RefreshProperties(RefreshProperties.All)]
    [Description("Specifies the type of the object for which the Validation Rule will be checked.")]
    public Type TargetType {
        // RefreshProperties.All asks a property grid to reload every property after this one
        // changes.
        get { return GetValue<Type>("TargetType"); }
        // The target-type hook runs before the new type is stored, in the same order as the other
        // two hooked setters.
        set { RuleBasePropertiesLogic.BeforeSet_TargetType(this, value); SetValue<Type>("TargetType", value); }
    }

    [Category("Behavior")]
    [DefaultValue(ValidationResultType.Error)]
    public ValidationResultType ResultType {
        get { return GetValue<ValidationResultType>("ResultType"); }
        // The enum value is stored under the ResultType key, with Error as the registered default.
        set { SetValue<ValidationResultType>("ResultType", value); }
    }

    [Category("Behavior")]
    [TypeConverter("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [Description("Specifies the Contexts for checking the current Validation Rule.")]
    public string TargetContextIDs {
        get { return GetValue<string>("TargetContextIDs"); }
        // Stored as one string; the converter named in the attribute supplies the list of contexts
        // offered when editing.
        set { SetValue<string>("TargetContextIDs", value); }
    }

    [DefaultValue(false)]
    [Category("Behavior")]
    [Description("Specifies whether the Validation Rule is applied directly.")]
    public bool InvertResult {
        get { return GetValue<bool>("InvertResult"); }
        // Registered with a false default, matching the DefaultValue attribute above.
        set { SetValue<bool>("InvertResult", value); }
    }

    [Localizable(true), DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
    public string MessageTemplateSkipNullOrEmptyValues {
        get { return GetValue<string>("MessageTemplateSkipNullOrEmptyValues"); }
        // Falls back to the skip-null template from the application's RuleRequiredField templates
        // while unset here.
        set { SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value); }
    }

    [Localizable(true), DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
    [Category("Format")]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
    public string MessageTemplateTargetDoesNotSatisfyTargetCriteria {
        get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria"); }
        // Falls back to the target-criteria template from the application's RuleRequiredField
        // templates while unset here.
        set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value); }
    }

    [Category("Behavior")]
    [Description("Specifies the criteria that must be satisfied by the validated object to allow checking the Validation Rule.")]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string TargetCriteria {
        get { return GetValue<string>("TargetCriteria"); }
        // The criteria is stored as a plain string; the Editor attribute only picks the control
        // used to edit it.
        set { SetValue<string>("TargetCriteria", value); }
    }
}
