/*
 * Declares the application-model shape of a validation rule that compares a target property's
 * value with an operand. It groups the comparison data (operand as a value or an expression,
 * operator, target property), the optional collection targeting, the behavior switches, and the
 * message templates shown when the rule is broken or skipped. The interface holds only property
 * signatures and designer metadata: Category, Description, DefaultValue, Localizable,
 * TypeConverter and Editor. Storage and default calculation live in the ModelRuleValueComparison
 * node class, which implements these members alongside the platform's rule-properties interfaces.
 * Converters and editors are named by assembly-qualified type-name strings rather than by typeof.
 */
using System;
using System.ComponentModel;
using DevExpress.Data.Filtering;
using DevExpress.Data.Linq;
using DevExpress.Data.Linq.Helpers;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.Core;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.FileAttachments.Win;
using DevExpress.ExpressApp.Kpi;
using DevExpress.ExpressApp.Layout;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model.DesignedDiffs;
using DevExpress.ExpressApp.Model.Interfaces;
using DevExpress.ExpressApp.Office.Win;
using DevExpress.ExpressApp.Scheduler;
using DevExpress.ExpressApp.Scheduler.Win;
using DevExpress.ExpressApp.TreeListEditors.Win;
using DevExpress.ExpressApp.Utils;
using DevExpress.ExpressApp.ViewVariantsModule;
using DevExpress.ExpressApp.Win;
using DevExpress.ExpressApp.Win.Editors;
using DevExpress.ExpressApp.Win.Utils;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraLayout;
using DevExpress.XtraScheduler;

namespace ModelAssembly {
    /// <summary>
    /// Each member declared here has a same-named public property on ModelRuleValueComparison,
    /// which stores it in a model value slot under that exact name.
    /// </summary>
    [ModelAbstractClass()]
    public interface IModelRuleValueComparison : DevExpress.ExpressApp.Validation.IModelRuleBase {
        /// <summary>
        /// Typed as Object but edited through a string converter, so a designer enters the operand
        /// as text. Nothing in this interface fixes how that text becomes a value comparable with
        /// the target property.
        /// </summary>
        [Category("Data")]
        [Description("Specifies the value to be compared with the target property’s value.")]
        [TypeConverter("System.ComponentModel.StringConverter, System.ComponentModel.TypeConverter, Version=9.0.0.0, Cu" +
            "lture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        Object RightOperand { get; set; }
        /// <summary>
        /// Text form of the operand, kept beside RightOperand. On the node class its setter runs a
        /// platform hook before the value is stored, which RightOperand's setter does not.
        /// </summary>
        [Category("Data")]
        [Description("Specifies the value to be compared with the target property’s value.")]
        String RightOperandExpression { get; set; }
        /// <summary>
        /// Chooses which of the six operator templates below applies. The pairing is stated in each
        /// template's Description, one template per ValueComparisonType member named there.
        /// </summary>
        [Category("Data")]
        [Description("Specifies the operator type to be used for comparison.")]
        ValueComparisonType OperatorType { get; set; }
        /// <summary>
        /// The braced names in the six operator templates, {TargetPropertyName} and {RightOperand},
        /// match property names of this rule. This DefaultValue attribute is designer metadata
        /// only. The node class registers a calculator that reads the application-wide template
        /// instead.
        /// </summary>
        [DefaultValue("\"{TargetPropertyName}\" must be equal to \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validati" +
            "on Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is" +
            " set to ValueComparisonType.Equals.")]
        [Localizable(true)]
        String MessageTemplateMustBeEqualToOperand { get; set; }
        /// <summary>
        /// Same placeholders as the equals template; only the comparison wording differs.
        /// </summary>
        [DefaultValue("\"{TargetPropertyName}\" must be greater than \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validati" +
            "on Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is" +
            " set to ValueComparisonType.GreaterThan.")]
        [Localizable(true)]
        String MessageTemplateMustBeGreaterThanOperand { get; set; }
        [DefaultValue("\"{TargetPropertyName}\" must be greater than or equal to \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validati" +
            "on Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is" +
            " set to ValueComparisonType.GreaterThanOrEqual.")]
        [Localizable(true)]
        String MessageTemplateMustBeGreaterThanOrEqualToOperand { get; set; }
        /// <summary>
        /// As with the other operator templates, editing the attribute text here does not change
        /// the value an unset node reports; that comes from the node's calculator.
        /// </summary>
        [DefaultValue("\"{TargetPropertyName}\" must be less than \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validati" +
            "on Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is" +
            " set to ValueComparisonType.LessThan.")]
        [Localizable(true)]
        String MessageTemplateMustBeLessThanOperand { get; set; }
        [DefaultValue("\"{TargetPropertyName}\" must be less than or equal to \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validati" +
            "on Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is" +
            " set to ValueComparisonType.LessThanOrEqual.")]
        [Localizable(true)]
        String MessageTemplateMustBeLessThanOrEqualToOperand { get; set; }
        [DefaultValue("\"{TargetPropertyName}\" must not be equal to \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validati" +
            "on Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is" +
            " set to ValueComparisonType.NotEquals.")]
        [Localizable(true)]
        String MessageTemplateMustNotBeEqualToOperand { get; set; }
        /// <summary>
        /// Name of the property on TargetType whose value is compared. The same name is what the
        /// {TargetPropertyName} placeholder refers to in the templates.
        /// </summary>
        [Category("Data")]
        [Description("Specifies the property which must satisfy the Validation Rule.")]
        String TargetPropertyName { get; set; }
        /// <summary>
        /// Paired with TargetCollectionPropertyName to identify a collection. Both values fill the
        /// placeholders of the two collection templates below.
        /// </summary>
        [Category("Data")]
        [Description("If the Validation Rule is applied to a collection property, specifies the type in which th" +
            "e collection property is declared.")]
        [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Ver" +
            "sion=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        Type TargetCollectionOwnerType { get; set; }
        [Category("Data")]
        [Description("Specifies the collection property for which the current Validation Rule will be checked.")]
        String TargetCollectionPropertyName { get; set; }
        /// <summary>
        /// {Id} is not declared in this interface, unlike the other braced names used in the
        /// templates here.
        /// </summary>
        [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{Target" +
            "CollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
        [Category("Format")]
        [Description("Specifies the message displayed when the Validation Rule was not checked because a valida" +
            "ted object is not an element of the target collection.")]
        [Localizable(true)]
        String MessageTemplateTargetDoesNotSatisfyCollectionCriteria { get; set; }
        /// <summary>
        /// Suffix text whose placeholders refer to the same two collection properties as the
        /// template above.
        /// </summary>
        [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection e" +
            "lements).")]
        [Category("Format")]
        [Description("Specifies the additional text that will be displayed in the Validation Error window when " +
            "the Validation Rule applied to a collection property is broken.")]
        [Localizable(true)]
        String MessageTemplateCollectionValidationMessageSuffix { get; set; }
        /// <summary>
        /// Carries no DefaultValue attribute. The node class computes its default through a
        /// platform rule-properties helper instead.
        /// </summary>
        [Description("Specifies the name of the Validation Rule.")]
        [Localizable(true)]
        String Name { get; set; }
        /// <summary>
        /// Unlike every MessageTemplate member, this one has no default registered on the node
        /// class.
        /// </summary>
        [Category("Format")]
        [Description("Specifies custom informational text displayed in a validation error message for a broken " +
            "Validation Rule instead of the default message templates specified in the ^Messa" +
            "geTemplate… properties.")]
        [Localizable(true)]
        String CustomMessageTemplate { get; set; }
        /// <summary>
        /// RefreshProperties.All makes a property grid re-read all properties after this one
        /// changes, so values tied to the type are redisplayed.
        /// </summary>
        [Category("Data")]
        [Description("Specifies the type of the object for which the Validation Rule will be checked.")]
        [RefreshProperties(RefreshProperties.All)]
        [TypeConverter("DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.P" +
            "ersistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d175" +
            "4d700e49a")]
        Type TargetType { get; set; }
        /// <summary>
        /// The node class registers the same Error constant as its default, so the attribute and
        /// the runtime default agree.
        /// </summary>
        [Category("Behavior")]
        [DefaultValue(ValidationResultType.Error)]
        ValidationResultType ResultType { get; set; }
        /// <summary>
        /// A string of context identifiers, edited through the named contexts converter.
        /// </summary>
        [Category("Behavior")]
        [Description("Specifies the Contexts for checking the current Validation Rule.")]
        [TypeConverter("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persi" +
            "stent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700" +
            "e49a")]
        String TargetContextIDs { get; set; }
        [Category("Behavior")]
        [DefaultValue(false)]
        [Description("Specifies whether the Validation Rule is applied directly.")]
        Boolean InvertResult { get; set; }
        /// <summary>
        /// Defaults to true, both here and in the node class. When a value is skipped,
        /// MessageTemplateSkipNullOrEmptyValues is the related message.
        /// </summary>
        [Category("Behavior")]
        [DefaultValue(true)]
        [Description("Specifies whether the Validation Rule is checked for the properties that are set to null " +
            "(Nothing in VB), an empty string (for string type properties) or a minimal date (" +
            "for DateTime type properties).")]
        Boolean SkipNullOrEmptyValues { get; set; }
        [Category("Format")]
        [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked" +
            " because the target properties are not specified.")]
        [Localizable(true)]
        String MessageTemplateSkipNullOrEmptyValues { get; set; }
        /// <summary>
        /// Message paired with TargetCriteria below. Like the other templates, its runtime default
        /// comes from the application-wide templates.
        /// </summary>
        [Category("Format")]
        [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule\'s " +
            "target criteria.")]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked" +
            " because the criteria specified by the ^RuleBaseProperties.TargetCriteria proper" +
            "ty is not satisfied by the validated object.")]
        [Localizable(true)]
        String MessageTemplateTargetDoesNotSatisfyTargetCriteria { get; set; }
        /// <summary>
        /// Criteria kept as a string and edited in the designer through the criteria editor control
        /// named by type string.
        /// </summary>
        [Category("Behavior")]
        [Description("Specifies the criteria that must be satisfied by the validated object to allow checking t" +
            "he Validation Rule.")]
        [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.Expres" +
            "sApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e4" +
            "9a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, Pu" +
            "blicKeyToken=b03f5f7f11d50a3a")]
        String TargetCriteria { get; set; }
        /// <summary>
        /// Nullable, so the absence of an aggregate can be represented; it is meaningful together
        /// with the collection properties above.
        /// </summary>
        [Category("Behavior")]
        [Description("Specifies the aggregate function to be checked by the Validation Rule, if a Rule is appli" +
            "ed to a collection property.")]
        Nullable<DevExpress.Data.Filtering.Aggregate> TargetCollectionAggregate { get; set; }
    }
}
