/*
 * Defines three application-model node classes, each holding the message templates for one kind of
 * validation rule: a required-field rule, a rule tied to a boolean property and a range rule. Each
 * class registers its five string values in InitializeNodeInfo and builds nodes through Create.
 * Its properties read and write those values through GetValue and SetValue, using the same string
 * names. One template per class has a fixed text default. The other four take their defaults from
 * shared templates under the root's Validation.ErrorMessageTemplates node, two from
 * RuleCollectionProperty and two from RuleBase, reached through a static getter that hands off to
 * a private instance method.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Utils;
using DevExpress.ExpressApp.Validation;

/// <summary>
/// Node for the required-field rule's templates. MessageTemplateMustNotBeEmpty is its own template;
/// the other four appear with the same names and default sources in both sibling classes below.
/// </summary>
public class ModelMessageTemplateRuleRequiredField : ModelNode, IModelMessageTemplateRuleRequiredField
{
    /// <summary>
    /// Factory that builds a node of this class from the node info and id it receives. It stores no
    /// values itself, so a fresh node answers every property from the defaults registered in
    /// InitializeNodeInfo.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelMessageTemplateRuleRequiredField(nodeInfo, nodeId);
    }
    /// <summary>
    /// Registers each of the five string values under exactly the name its property later passes to
    /// GetValue and SetValue, and pairs each with a default. A renamed property needs the same
    /// rename in both places, or the property and its registered default fall out of step.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
    {
        nodeInfo.AddValueInfo("MessageTemplateMustNotBeEmpty", typeof(string), true, false, "", "");
        // This literal must stay identical to the DefaultValue attribute on
        // MessageTemplateMustNotBeEmpty, because the two are written separately and nothing links
        // them.
        nodeInfo.AddDefaultValue("MessageTemplateMustNotBeEmpty", "\"{TargetPropertyName}\" must not be empty.");
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true, false, "", "");
        // Unlike the line above, the default is a method rather than text. The static getter is
        // handed the node and reads the shared RuleCollectionProperty template, so an edit to that
        // shared template shows up in every node that has no value of its own.
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue, null);
        nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", GetMessageTemplateCollectionValidationMessageSuffixDefaultValue, null);
        nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
        // These two defaults come from the RuleBase part of the shared templates rather than
        // RuleCollectionProperty.
        nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", GetMessageTemplateSkipNullOrEmptyValuesDefaultValue, null);
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue, null);
    }

    /// <summary>
    /// Passes the node info and id unchanged to ModelNode. The class keeps no fields; every value
    /// goes through the base class's GetValue and SetValue.
    /// </summary>
    public ModelMessageTemplateRuleRequiredField(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId)
    {
    }

    /// <summary>
    /// Category, Localizable and Description are the System.ComponentModel attributes a property
    /// grid uses to group, mark and describe the value. The DefaultValue text here equals the
    /// literal default registered in InitializeNodeInfo.
    /// </summary>
    [Category("Format")]
    [DefaultValue("\"{TargetPropertyName}\" must not be empty.")]
    [LocalizableAttribute(true)]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    public string MessageTemplateMustNotBeEmpty
    {
        get
        {
            // Uses the key registered in InitializeNodeInfo, so when this node holds no value of
            // its own, the registered default is what comes back.
            return GetValue<string>("MessageTemplateMustNotBeEmpty");
        }
        set
        {
            // Stores the value on this node under the same key, after which it stands in place of
            // the registered default for this node.
            SetValue<string>("MessageTemplateMustNotBeEmpty", value);
        }
    }
    /// <summary>
    /// The DefaultValue attribute is fixed text, but the registered default is computed from the
    /// shared RuleCollectionProperty template. If that shared template is edited, the attribute and
    /// the actual default no longer match.
    /// </summary>
    [Category("Format")]
    [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
    [LocalizableAttribute(true)]
    [Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
    public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria
    {
        get
        {
            return GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria");
        }
        set
        {
            SetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value);
        }
    }
    /// <summary>
    /// Also defaults to the shared RuleCollectionProperty templates. The placeholders in braces are
    /// part of the template text and are kept as they are.
    /// </summary>
    [Category("Format")]
    [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
    [LocalizableAttribute(true)]
    [Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
    public string MessageTemplateCollectionValidationMessageSuffix
    {
        get
        {
            return GetValue<string>("MessageTemplateCollectionValidationMessageSuffix");
        }
        set
        {
            SetValue<string>("MessageTemplateCollectionValidationMessageSuffix", value);
        }
    }
    /// <summary>
    /// The runtime default for this value is read from RuleBase, not RuleCollectionProperty.
    /// </summary>
    [Category("Format")]
    [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
    [LocalizableAttribute(true)]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
    public string MessageTemplateSkipNullOrEmptyValues
    {
        get
        {
            return GetValue<string>("MessageTemplateSkipNullOrEmptyValues");
        }
        set
        {
            SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value);
        }
    }
    /// <summary>
    /// Defaults through RuleBase, like MessageTemplateSkipNullOrEmptyValues above.
    /// </summary>
    [Category("Format")]
    [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
    [LocalizableAttribute(true)]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
    public string MessageTemplateTargetDoesNotSatisfyTargetCriteria
    {
        get
        {
            return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria");
        }
        set
        {
            SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value);
        }
    }
    /// <summary>
    /// Static form registered in InitializeNodeInfo. The node passed in must be of this class or
    /// the cast throws InvalidCastException, and the lookup itself is left to the private method of
    /// the same name.
    /// </summary>
    public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleRequiredField)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
    }
    /// <summary>
    /// Walks from the model root: casts Root to IModelApplicationValidation, takes
    /// Validation.ErrorMessageTemplates, casts that to
    /// IModelValidationDefaultErrorMessageTemplatesExtender and reads RuleCollectionProperty. Both
    /// casts require those interfaces on the root and on the templates node, otherwise
    /// InvalidCastException is thrown.
    /// </summary>
    private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
    }
    public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleRequiredField)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
    }
    /// <summary>
    /// Worked trace: for a node whose MessageTemplateCollectionValidationMessageSuffix was never
    /// set, reading the property calls GetValue, then the static getter with this node, then this
    /// method, which returns
    /// RuleCollectionProperty.MessageTemplateCollectionValidationMessageSuffix from the root.
    /// </summary>
    private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateCollectionValidationMessageSuffix;
    }
    public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleRequiredField)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
    }
    /// <summary>
    /// Same path from the root as the methods above, but ending at the RuleBase templates instead
    /// of RuleCollectionProperty.
    /// </summary>
    private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateSkipNullOrEmptyValues;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleRequiredField)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
    }
    /// <summary>
    /// Returns the shared RuleBase target-criteria template; it throws under the same cast
    /// conditions as the other lookups.
    /// </summary>
    private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria;
    }
}
/// <summary>
/// Node for the templates of the boolean-property rule. Only MessageTemplateMustBeTrue differs from
/// the required-field class; the other four values and their default sources are the same.
/// </summary>
public class ModelMessageTemplateRuleFromBoolProperty : ModelNode, IModelMessageTemplateRuleFromBoolProperty
{
    /// <summary>
    /// Builds a node of this class. It must return this type, because the static default getters
    /// below cast the node they receive to it.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelMessageTemplateRuleFromBoolProperty(nodeInfo, nodeId);
    }
    /// <summary>
    /// Same registration pattern as the required-field class, with MessageTemplateMustBeTrue in
    /// place of MessageTemplateMustNotBeEmpty.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
    {
        nodeInfo.AddValueInfo("MessageTemplateMustBeTrue", typeof(string), true, false, "", "");
        // Keep this literal equal to the DefaultValue attribute on MessageTemplateMustBeTrue.
        nodeInfo.AddDefaultValue("MessageTemplateMustBeTrue", "\"{TargetPropertyName}\" must be set to true.");
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true, false, "", "");
        // The delegate named here is this class's own static getter; the same method names exist
        // in the sibling classes and are not interchangeable.
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue, null);
        nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", GetMessageTemplateCollectionValidationMessageSuffixDefaultValue, null);
        nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", GetMessageTemplateSkipNullOrEmptyValuesDefaultValue, null);
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue, null);
    }

    /// <summary>
    /// Adds nothing to ModelNode's construction.
    /// </summary>
    public ModelMessageTemplateRuleFromBoolProperty(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId)
    {
    }

    /// <summary>
    /// The DefaultValue text repeats the literal registered for MessageTemplateMustBeTrue in
    /// InitializeNodeInfo.
    /// </summary>
    [Category("Format")]
    [DefaultValue("\"{TargetPropertyName}\" must be set to true.")]
    [LocalizableAttribute(true)]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    public string MessageTemplateMustBeTrue
    {
        get
        {
            // When no value is stored under this key, the result is the fixed text registered in
            // InitializeNodeInfo.
            return GetValue<string>("MessageTemplateMustBeTrue");
        }
        set
        {
            // The key must match the one read by the getter and registered in InitializeNodeInfo,
            // or reads will not see what was written.
            SetValue<string>("MessageTemplateMustBeTrue", value);
        }
    }
    /// <summary>
    /// At runtime this value defaults to the shared RuleCollectionProperty template; the attribute
    /// text is only a fixed copy.
    /// </summary>
    [Category("Format")]
    [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
    [LocalizableAttribute(true)]
    [Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
    public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria
    {
        get
        {
            return GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria");
        }
        set
        {
            SetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value);
        }
    }
    [Category("Format")]
    [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
    [LocalizableAttribute(true)]
    [Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
    public string MessageTemplateCollectionValidationMessageSuffix
    {
        get
        {
            return GetValue<string>("MessageTemplateCollectionValidationMessageSuffix");
        }
        set
        {
            SetValue<string>("MessageTemplateCollectionValidationMessageSuffix", value);
        }
    }
    [Category("Format")]
    [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
    [LocalizableAttribute(true)]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
    public string MessageTemplateSkipNullOrEmptyValues
    {
        get
        {
            return GetValue<string>("MessageTemplateSkipNullOrEmptyValues");
        }
        set
        {
            SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value);
        }
    }
    [Category("Format")]
    [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
    [LocalizableAttribute(true)]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
    public string MessageTemplateTargetDoesNotSatisfyTargetCriteria
    {
        get
        {
            return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria");
        }
        set
        {
            SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value);
        }
    }
    /// <summary>
    /// Expects a ModelMessageTemplateRuleFromBoolProperty. A node of a sibling class, even one with
    /// identical properties, makes this cast throw.
    /// </summary>
    public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleFromBoolProperty)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
    }
    /// <summary>
    /// Reads the shared collection-criteria template by casting Root and the ErrorMessageTemplates
    /// node to the validation interfaces. It therefore requires a root that implements
    /// IModelApplicationValidation.
    /// </summary>
    private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
    }
    public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleFromBoolProperty)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
    }
    /// <summary>
    /// Returns the shared suffix that RuleCollectionProperty holds.
    /// </summary>
    private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateCollectionValidationMessageSuffix;
    }
    public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleFromBoolProperty)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
    }
    /// <summary>
    /// Reads the RuleBase skip template, so all three classes share one source for this default.
    /// </summary>
    private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateSkipNullOrEmptyValues;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleFromBoolProperty)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
    }
    /// <summary>
    /// Reads the RuleBase target-criteria template from the root, using the same chain of casts.
    /// </summary>
    private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria;
    }
}
/// <summary>
/// Node for the range rule's templates. MessageTemplateMustBeInRange is its own value, and the
/// other four follow the shared pattern of the two classes above.
/// </summary>
public class ModelMessageTemplateRuleRange : ModelNode, IModelMessageTemplateRuleRange
{
    /// <summary>
    /// Returns this exact type, which the static default getters rely on when they cast the node
    /// back.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelMessageTemplateRuleRange(nodeInfo, nodeId);
    }
    /// <summary>
    /// Registers MessageTemplateMustBeInRange with a literal default and four values with computed
    /// defaults, each under the name its property uses.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
    {
        nodeInfo.AddValueInfo("MessageTemplateMustBeInRange", typeof(string), true, false, "", "");
        // The literal default keeps the MinimumValue and MaximumValue placeholders in braces. It
        // must stay identical to the DefaultValue attribute on MessageTemplateMustBeInRange.
        nodeInfo.AddDefaultValue("MessageTemplateMustBeInRange", "\"{TargetPropertyName}\" must be within the \"{MinimumValue}\" and \"{MaximumValue}\" range, boundaries are included.");
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue, null);
        nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", GetMessageTemplateCollectionValidationMessageSuffixDefaultValue, null);
        nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", GetMessageTemplateSkipNullOrEmptyValuesDefaultValue, null);
        nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, "", "");
        // As in the other classes, this last default reads RuleBase rather than
        // RuleCollectionProperty.
        nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue, null);
    }

    /// <summary>
    /// Hands the node info and id to ModelNode; no extra state is set up.
    /// </summary>
    public ModelMessageTemplateRuleRange(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId)
    {
    }

    /// <summary>
    /// The DefaultValue text matches the literal registered for MessageTemplateMustBeInRange,
    /// including the phrase saying the boundaries are included.
    /// </summary>
    [Category("Format")]
    [DefaultValue("\"{TargetPropertyName}\" must be within the \"{MinimumValue}\" and \"{MaximumValue}\" range, boundaries are included.")]
    [LocalizableAttribute(true)]
    [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
    public string MessageTemplateMustBeInRange
    {
        get
        {
            // Without a stored value, this returns the fixed range text registered in
            // InitializeNodeInfo.
            return GetValue<string>("MessageTemplateMustBeInRange");
        }
        set
        {
            // Sets this node's own value, which is then returned instead of the registered
            // default.
            SetValue<string>("MessageTemplateMustBeInRange", value);
        }
    }
    /// <summary>
    /// The DefaultValue attribute here is fixed text, while the real default is read through the
    /// shared RuleCollectionProperty template at lookup time.
    /// </summary>
    [Category("Format")]
    [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
    [LocalizableAttribute(true)]
    [Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
    public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria
    {
        get
        {
            return GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria");
        }
        set
        {
            SetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value);
        }
    }
    [Category("Format")]
    [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
    [LocalizableAttribute(true)]
    [Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
    public string MessageTemplateCollectionValidationMessageSuffix
    {
        get
        {
            return GetValue<string>("MessageTemplateCollectionValidationMessageSuffix");
        }
        set
        {
            SetValue<string>("MessageTemplateCollectionValidationMessageSuffix", value);
        }
    }
    [Category("Format")]
    [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
    [LocalizableAttribute(true)]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
    public string MessageTemplateSkipNullOrEmptyValues
    {
        get
        {
            return GetValue<string>("MessageTemplateSkipNullOrEmptyValues");
        }
        set
        {
            SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value);
        }
    }
    [Category("Format")]
    [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
    [LocalizableAttribute(true)]
    [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
    public string MessageTemplateTargetDoesNotSatisfyTargetCriteria
    {
        get
        {
            return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria");
        }
        set
        {
            SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value);
        }
    }
    /// <summary>
    /// The node passed in must be a ModelMessageTemplateRuleRange, otherwise InvalidCastException
    /// is thrown before any lookup happens.
    /// </summary>
    public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleRange)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
    }
    /// <summary>
    /// The root must implement IModelApplicationValidation, and its ErrorMessageTemplates node must
    /// implement the extender interface; the result is the shared collection-criteria template.
    /// </summary>
    private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
    }
    public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleRange)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
    }
    /// <summary>
    /// Returns the shared RuleCollectionProperty suffix, the same source the other two classes use
    /// for this value.
    /// </summary>
    private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateCollectionValidationMessageSuffix;
    }
    public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleRange)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
    }
    /// <summary>
    /// Reads RuleBase.MessageTemplateSkipNullOrEmptyValues from the shared templates, so changing
    /// it there changes the default here too.
    /// </summary>
    private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateSkipNullOrEmptyValues;
    }
    public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node)
    {
        return ((ModelMessageTemplateRuleRange)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
    }
    /// <summary>
    /// Final lookup of the file: it returns the shared RuleBase target-criteria template through
    /// the same casts as every other computed default.
    /// </summary>
    private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue()
    {
        return ((IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria;
    }
}
