/*
 * Defines an application-model node for a validation rule that checks a Boolean property. Its
 * settings are stored by name in the ModelNode base and exposed as typed properties.
 * InitializeNodeInfo registers every value's name, type and default, and each property accessor
 * then reads and writes through GetValue and SetValue using the same string key. Several message
 * templates have no fixed default. Instead, a public static calculator casts the node and calls a
 * private instance method, which reads the matching template from the application root's
 * validation error-message templates. The setters for TargetPropertyName,
 * TargetCollectionPropertyName and TargetType call shared validation logic before storing the new
 * value.
 */
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Validation;

/// <summary>
/// Implements both the model-node interfaces and the rule-property interfaces, so one node instance
/// can be passed to code that expects either view of the rule's settings.
/// </summary>
public class ModelRuleFromBoolProperty : ModelNode,
    IModelRuleFromBoolProperty,
    IModelRuleBase,
    DevExpress.ExpressApp.Model.IModelNode,
    DevExpress.Persistent.Validation.IRuleFromBoolPropertyProperties,
    DevExpress.Persistent.Validation.IRulePropertyValueProperties,
    DevExpress.Persistent.Validation.IRuleCollectionPropertyProperties,
    DevExpress.Persistent.Validation.IRuleBaseProperties
{
    /// <summary>
    /// Factory whose signature the node-info machinery can call to build a node; it passes the info
    /// and id unchanged to the constructor, which adds nothing beyond the base.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelRuleFromBoolProperty(nodeInfo, nodeId);
    }
    /// <summary>
    /// Registers the schema of this node type. Each AddValueInfo key must equal the string literal
    /// used by the matching property accessor, or reads and writes would go to an unregistered
    /// entry. The third argument is true exactly for the properties marked Localizable(true). The
    /// last argument repeats the type converter named on the property, or is empty when the
    /// property has none.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
    {
        nodeInfo.AddValueInfo("MessageTemplateMustBeTrue", typeof(System.String), true, false, "", "");
        // The default is a calculator rather than a constant, so this template follows the
        // application-wide RuleFromBoolProperty template node instead of being fixed here.
        nodeInfo.AddDefaultValue("MessageTemplateMustBeTrue", new ModelValueDefaultCalculator(
            GetMessageTemplateMustBeTrueDefaultValue));
        nodeInfo.AddValueInfo("UsedProperties", typeof(System.String), false, false, "", "");
        nodeInfo.AddValueInfo("TargetPropertyName", typeof(System.String), false, false, "", "");
        // The owner type is stored as a System.Type, and the registered converter matches the
        // TypeConverter attribute on the property so that text and type convert the same way in
        // both places.
        nodeInfo.AddValueInfo("TargetCollectionOwnerType", typeof(System.Type), false, false, "", "DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddValueInfo("TargetCollectionPropertyName", typeof(System.String), false, false, "", "");
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(System.String), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new ModelValueDefaultCalculator(
            GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue));
        nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(System.String), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new ModelValueDefaultCalculator(
            GetMessageTemplateCollectionValidationMessageSuffixDefaultValue));
        // Name is registered as localizable and gets a computed default, unlike the other
        // non-template strings such as UsedProperties and TargetPropertyName, which have no
        // default at all.
        nodeInfo.AddValueInfo("Name", typeof(System.String), true, false, "", "");
        nodeInfo.AddDefaultValue("Name", new ModelValueDefaultCalculator(
            GetNameDefaultValue));
        nodeInfo.AddValueInfo("CustomMessageTemplate", typeof(System.String), true, false, "", "");
        // TargetType uses a converter from the persistent validation library rather than the
        // generic string-to-type converter used for TargetCollectionOwnerType.
        nodeInfo.AddValueInfo("TargetType", typeof(System.Type), false, false, "", "DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddValueInfo("ResultType", typeof(DevExpress.Persistent.Validation.ValidationResultType), false, false, "", "");
        // ResultType, InvertResult and SkipNullOrEmptyValues get constant defaults (Error, false
        // and true) that agree with the DefaultValue attributes on their properties.
        nodeInfo.AddDefaultValue("ResultType", DevExpress.Persistent.Validation.ValidationResultType.Error);
        nodeInfo.AddValueInfo("TargetContextIDs", typeof(System.String), false, false, "", "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddValueInfo("InvertResult", typeof(System.Boolean), false, false, "", "");
        nodeInfo.AddDefaultValue("InvertResult", false);
        nodeInfo.AddValueInfo("SkipNullOrEmptyValues", typeof(System.Boolean), false, false, "", "");
        nodeInfo.AddDefaultValue("SkipNullOrEmptyValues", true);
        nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(System.String), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new ModelValueDefaultCalculator(
            GetMessageTemplateSkipNullOrEmptyValuesDefaultValue));
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(System.String), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new ModelValueDefaultCalculator(
            GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue));
        // TargetCriteria is registered with no default and no converter; it is kept as the raw
        // criteria string.
        nodeInfo.AddValueInfo("TargetCriteria", typeof(System.String), false, false, "", "");
    }
    /// <summary>
    /// Static entry point passed to ModelValueDefaultCalculator, whose delegate receives a plain
    /// ModelNode. The cast throws InvalidCastException if this calculator is ever registered for a
    /// node of another type.
    /// </summary>
    public static object GetMessageTemplateMustBeTrueDefaultValue(ModelNode node)
    {
        return ((ModelRuleFromBoolProperty)node).GetMessageTemplateMustBeTrueDefaultValue();
    }

    /// <summary>
    /// Walks from Root (cast to IModelApplicationValidation) to Validation.ErrorMessageTemplates,
    /// then through the extender interface to its RuleFromBoolProperty node. The root must
    /// implement IModelApplicationValidation and the templates node must implement the extender, or
    /// a cast throws.
    /// </summary>
    private object GetMessageTemplateMustBeTrueDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleFromBoolProperty.MessageTemplateMustBeTrue;
    }

    /// <summary>
    /// Same static-to-instance forwarding as above, for the collection-criteria template.
    /// </summary>
    public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node)
    {
        return ((ModelRuleFromBoolProperty)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
    }

    /// <summary>
    /// Follows the same path as the must-be-true template, but also casts the RuleFromBoolProperty
    /// templates node to IModelMessageTemplateRuleCollectionProperty to reach the collection
    /// messages. That node must implement this interface.
    /// </summary>
    private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue()
    {
        return ((DevExpress.ExpressApp.Validation.IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleFromBoolProperty).MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
    }

    public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node)
    {
        return ((ModelRuleFromBoolProperty)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
    }

    /// <summary>
    /// Reads the collection suffix through the same IModelMessageTemplateRuleCollectionProperty
    /// cast as the collection-criteria template.
    /// </summary>
    private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue()
    {
        return ((DevExpress.ExpressApp.Validation.IModelMessageTemplateRuleCollectionProperty)((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleFromBoolProperty).MessageTemplateCollectionValidationMessageSuffix;
    }

    public static object GetNameDefaultValue(ModelNode node)
    {
        return ((ModelRuleFromBoolProperty)node).GetNameDefaultValue();
    }

    /// <summary>
    /// The default name comes from the shared rule-base logic, which receives this node itself, so
    /// it can depend on the node's other values.
    /// </summary>
    private object GetNameDefaultValue()
    {
        return DevExpress.ExpressApp.Validation.RuleBasePropertiesLogic.Get_Name(this);
    }

    public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node)
    {
        return ((ModelRuleFromBoolProperty)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
    }

    /// <summary>
    /// Here the templates node is cast to IModelMessageTemplateRuleBase instead, because the
    /// skip-empty and target-criteria messages belong to the base rule templates.
    /// </summary>
    private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue()
    {
        return ((DevExpress.ExpressApp.Validation.IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleFromBoolProperty).MessageTemplateSkipNullOrEmptyValues;
    }

    public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node)
    {
        return ((ModelRuleFromBoolProperty)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
    }

    /// <summary>
    /// Shares the IModelMessageTemplateRuleBase path used for the skip-empty template.
    /// </summary>
    private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue()
    {
        return ((DevExpress.ExpressApp.Validation.IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleFromBoolProperty).MessageTemplateTargetDoesNotSatisfyTargetCriteria;
    }

    /// <summary>
    /// Only forwards to ModelNode; all per-node state lives in the base value storage keyed by the
    /// names registered in InitializeNodeInfo.
    /// </summary>
    public ModelRuleFromBoolProperty(ModelNodeInfo nodeInfo, string nodeId) :
        base(nodeInfo, nodeId)
    {
    }

    [System.ComponentModel.Localizable(true)]
    [System.ComponentModel.DefaultValue("\"{TargetPropertyName}\" must be set to true.")]
    [System.ComponentModel.Category("Format")]
    [System.ComponentModel.Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    public string MessageTemplateMustBeTrue
    {
        // The key string must match the registration exactly, since GetValue and SetValue look
        // values up by name.
        get { return GetValue<string>("MessageTemplateMustBeTrue"); }
        set { SetValue<string>("MessageTemplateMustBeTrue", value); }
    }

    [System.ComponentModel.Category("Data")]
    [System.ComponentModel.Description("Specifies the names of the properties to be highlighted when the Validation Rule is broken.")]
    public string UsedProperties
    {
        get { return GetValue<string>("UsedProperties"); }
        set { SetValue<string>("UsedProperties", value); }
    }

    [System.ComponentModel.Category("Data")]
    [System.ComponentModel.Description("Specifies the property which must satisfy the Validation Rule.")]
    public string TargetPropertyName
    {
        get { return GetValue<string>("TargetPropertyName"); }
        set
        {
            // The hook runs before SetValue, so during that call the node still holds the previous
            // value. Moving it after SetValue would change what the hook sees.
            DevExpress.ExpressApp.Validation.RulePropertyValuePropertiesLogic.BeforeSet_TargetPropertyName(this, value);
            SetValue<string>("TargetPropertyName", value);
        }
    }

    [System.ComponentModel.TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [System.ComponentModel.Category("Data")]
    [System.ComponentModel.Description("If the Validation Rule is applied to a collection property, specifies the type in which the collection property is declared.")]
    public System.Type TargetCollectionOwnerType
    {
        // Typed as System.Type, so GetValue<System.Type> must agree with the typeof(System.Type)
        // given at registration.
        get { return GetValue<System.Type>("TargetCollectionOwnerType"); }
        set { SetValue<System.Type>("TargetCollectionOwnerType", value); }
    }

    [System.ComponentModel.Category("Data")]
    [System.ComponentModel.Description("Specifies the collection property for which the current Validation Rule will be checked.")]
    public string TargetCollectionPropertyName
    {
        get { return GetValue<string>("TargetCollectionPropertyName"); }
        set
        {
            // As with TargetPropertyName, the shared collection-property hook runs first and sees
            // the old value, and only then is the new name stored.
            DevExpress.ExpressApp.Validation.RuleCollectionPropertyPropertiesLogic.BeforeSet_TargetCollectionPropertyName(this, value);
            SetValue<string>("TargetCollectionPropertyName", value);
        }
    }

    [System.ComponentModel.Localizable(true)]
    [System.ComponentModel.DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
    [System.ComponentModel.Category("Format")]
    [System.ComponentModel.Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
    public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria
    {
        // Without a stored value, this reads the collection-criteria template from the
        // application-wide templates node.
        get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria"); }
        set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value); }
    }

    [System.ComponentModel.Localizable(true)]
    [System.ComponentModel.DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
    [System.ComponentModel.Category("Format")]
    [System.ComponentModel.Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
    public string MessageTemplateCollectionValidationMessageSuffix
    {
        get { return GetValue<string>("MessageTemplateCollectionValidationMessageSuffix"); }
        set { SetValue<string>("MessageTemplateCollectionValidationMessageSuffix", value); }
    }

    [System.ComponentModel.Localizable(true)]
    [System.ComponentModel.Description("Specifies the name of the Validation Rule.")]
    public string Name
    {
        get { return GetValue<string>("Name"); }
        set { SetValue<string>("Name", value); }
    }

    [System.ComponentModel.Localizable(true)]
    [System.ComponentModel.Category("Format")]
    [System.ComponentModel.Description("Specifies custom informational text displayed in a validation error message for a broken Validation Rule instead of the default message templates specified in the MessageTemplate… properties.")]
    public string CustomMessageTemplate
    {
        get { return GetValue<string>("CustomMessageTemplate"); }
        set { SetValue<string>("CustomMessageTemplate", value); }
    }

    [System.ComponentModel.TypeConverter("DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [System.ComponentModel.Category("Data")]
    [System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.All)]
    [System.ComponentModel.Description("Specifies the type of the object for which the Validation Rule will be checked.")]
    public System.Type TargetType
    {
        get { return GetValue<System.Type>("TargetType"); }
        set
        {
            // The rule-base hook runs before the type is stored, in the same order as the other
            // BeforeSet calls in this class.
            DevExpress.ExpressApp.Validation.RuleBasePropertiesLogic.BeforeSet_TargetType(this, value);
            SetValue<System.Type>("TargetType", value);
        }
    }

    [System.ComponentModel.Category("Behavior")]
    [System.ComponentModel.DefaultValue(DevExpress.Persistent.Validation.ValidationResultType.Error)]
    public DevExpress.Persistent.Validation.ValidationResultType ResultType
    {
        get { return GetValue<DevExpress.Persistent.Validation.ValidationResultType>("ResultType"); }
        set { SetValue<DevExpress.Persistent.Validation.ValidationResultType>("ResultType", value); }
    }

    [System.ComponentModel.Category("Behavior")]
    [System.ComponentModel.TypeConverter("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [System.ComponentModel.Description("Specifies the Contexts for checking the current Validation Rule.")]
    public string TargetContextIDs
    {
        get { return GetValue<string>("TargetContextIDs"); }
        set { SetValue<string>("TargetContextIDs", value); }
    }

    [System.ComponentModel.DefaultValue(false)]
    [System.ComponentModel.Category("Behavior")]
    [System.ComponentModel.Description("Specifies whether the Validation Rule is applied directly.")]
    public bool InvertResult
    {
        get { return GetValue<bool>("InvertResult"); }
        set { SetValue<bool>("InvertResult", value); }
    }

    [System.ComponentModel.DefaultValue(true)]
    [System.ComponentModel.Category("Behavior")]
    [System.ComponentModel.Description("Specifies whether the Validation Rule is checked for the properties that are set to null (Nothing in VB), an empty string (for string type properties) or a minimal date (for DateTime type properties).")]
    public bool SkipNullOrEmptyValues
    {
        get { return GetValue<bool>("SkipNullOrEmptyValues"); }
        set { SetValue<bool>("SkipNullOrEmptyValues", value); }
    }

    [System.ComponentModel.Localizable(true)]
    [System.ComponentModel.DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
    [System.ComponentModel.Category("Format")]
    [System.ComponentModel.Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
    public string MessageTemplateSkipNullOrEmptyValues
    {
        get { return GetValue<string>("MessageTemplateSkipNullOrEmptyValues"); }
        set { SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value); }
    }

    [System.ComponentModel.Localizable(true)]
    [System.ComponentModel.DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
    [System.ComponentModel.Category("Format")]
    [System.ComponentModel.Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
    public string MessageTemplateTargetDoesNotSatisfyTargetCriteria
    {
        get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria"); }
        set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value); }
    }

    [System.ComponentModel.Category("Behavior")]
    [System.ComponentModel.Description("Specifies the criteria that must be satisfied by the validated object to allow checking the Validation Rule.")]
    [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string TargetCriteria
    {
        get { return GetValue<string>("TargetCriteria"); }
        set { SetValue<string>("TargetCriteria", value); }
    }
}
