/*
 * Implements the value-comparison rule as an application-model node: every property reads and
 * writes a value slot of the underlying ModelNode by a string key instead of a field.
 * InitializeNodeInfo registers those slots and their defaults on a ModelNodeInfo, and Create
 * builds a node for that info. The keys registered there and the keys used by the accessors refer
 * to the same slot only through the string, so they must match letter for letter. Defaults are
 * either constants or calculators. Each calculator is a public static entry that casts the node
 * and calls a private instance method, which reads a template from the application root's shared
 * validation templates or asks a platform helper for the rule name. Four setters call a platform
 * BeforeSet hook before storing.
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
using DevExpress.ExpressApp.Validation;

namespace ModelAssembly {
    /// <summary>
    /// Implements the local model interface together with the platform rule-properties interfaces,
    /// so one node instance can be passed wherever IRuleValueComparisonProperties,
    /// IRuleBaseProperties and the others are expected. There are no explicit interface members, so
    /// each public property serves every interface that declares a member of that name and type.
    /// </summary>
    public class ModelRuleValueComparison : DevExpress.ExpressApp.Model.Core.ModelNode, ModelAssembly.IModelRuleValueComparison, DevExpress.ExpressApp.Validation.IModelRuleBase, DevExpress.ExpressApp.Model.IModelNode, DevExpress.Persistent.Validation.IRuleValueComparisonProperties, DevExpress.Persistent.Validation.IRulePropertyValueProperties, DevExpress.Persistent.Validation.IRuleCollectionPropertyProperties, DevExpress.Persistent.Validation.IRuleBaseProperties, DevExpress.Persistent.Validation.IRuleSupportsCollectionAggregatesProperties {
        /// <summary>
        /// Static factory that passes both arguments to the constructor and returns the new node
        /// typed as ModelNode.
        /// </summary>
        public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelRuleValueComparison(nodeInfo, nodeId);
        }
        /// <summary>
        /// Registers one value slot per property: key, CLR type, two flags, an empty string and an
        /// optional converter type name. The first flag is true exactly for the string slots whose
        /// properties are marked Localizable: the ten MessageTemplate slots, Name and
        /// CustomMessageTemplate. The second flag is false and the fifth argument empty for every
        /// slot. An AddDefaultValue call follows a slot only when it has a default, given either as
        /// a constant or as a ModelValueDefaultCalculator run against the node.
        /// </summary>
        public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
            // Object-typed slot with the same StringConverter name as the interface attribute; no
            // default is registered for it.
            nodeInfo.AddValueInfo("RightOperand", typeof(System.Object), false, false, "", "System.ComponentModel.StringConverter, System.ComponentModel.TypeConverter, Version=9.0.0.0, C" +
                    "ulture=neutral, PublicKeyToken=b03f5f7f11d50a3a");
            // No default and no converter, so it stays separate from RightOperand's slot and
            // converter.
            nodeInfo.AddValueInfo("RightOperandExpression", typeof(System.String), false, false, "", "");
            nodeInfo.AddValueInfo("OperatorType", typeof(DevExpress.Persistent.Validation.ValueComparisonType), false, false, "", "");
            // Each operator template gets a calculator rather than the constant from its
            // DefaultValue attribute. An unset template therefore reports the application-wide
            // value-comparison template current at the time it is read.
            nodeInfo.AddValueInfo("MessageTemplateMustBeEqualToOperand", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustBeEqualToOperand", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateMustBeEqualToOperandDefaultValue));
            nodeInfo.AddValueInfo("MessageTemplateMustBeGreaterThanOperand", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustBeGreaterThanOperand", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateMustBeGreaterThanOperandDefaultValue));
            nodeInfo.AddValueInfo("MessageTemplateMustBeGreaterThanOrEqualToOperand", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustBeGreaterThanOrEqualToOperand", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateMustBeGreaterThanOrEqualToOperandDefaultValue));
            nodeInfo.AddValueInfo("MessageTemplateMustBeLessThanOperand", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustBeLessThanOperand", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateMustBeLessThanOperandDefaultValue));
            nodeInfo.AddValueInfo("MessageTemplateMustBeLessThanOrEqualToOperand", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustBeLessThanOrEqualToOperand", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateMustBeLessThanOrEqualToOperandDefaultValue));
            nodeInfo.AddValueInfo("MessageTemplateMustNotBeEqualToOperand", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustNotBeEqualToOperand", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateMustNotBeEqualToOperandDefaultValue));
            // Plain string slot; the setter hook on the property runs before this slot is written.
            nodeInfo.AddValueInfo("TargetPropertyName", typeof(System.String), false, false, "", "");
            // The converter name matches the one on the interface's TargetCollectionOwnerType
            // attribute.
            nodeInfo.AddValueInfo("TargetCollectionOwnerType", typeof(System.Type), false, false, "", "DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Vers" +
                    "ion=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("TargetCollectionPropertyName", typeof(System.String), false, false, "", "");
            // The two collection templates also use calculators, which read through the
            // collection-property template interface.
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue));
            nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue));
            // Name is localizable and gets a calculator, so an unset name is computed from the
            // node by the platform helper.
            nodeInfo.AddValueInfo("Name", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("Name", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetNameDefaultValue));
            // Registered without any default, the only message-related string slot here without
            // one.
            nodeInfo.AddValueInfo("CustomMessageTemplate", typeof(System.String), true, false, "", "");
            // Type-valued slot whose converter string matches the TargetType attribute on the
            // interface.
            nodeInfo.AddValueInfo("TargetType", typeof(System.Type), false, false, "", "DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persis" +
                    "tent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e" +
                    "49a");
            // Constant default Error, identical to the DefaultValue attribute on the property.
            nodeInfo.AddValueInfo("ResultType", typeof(DevExpress.Persistent.Validation.ValidationResultType), false, false, "", "");
            nodeInfo.AddDefaultValue("ResultType", DevExpress.Persistent.Validation.ValidationResultType.Error);
            nodeInfo.AddValueInfo("TargetContextIDs", typeof(System.String), false, false, "", "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persisten" +
                    "t.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            // Constant defaults false for InvertResult and true for SkipNullOrEmptyValues, both
            // matching their DefaultValue attributes.
            nodeInfo.AddValueInfo("InvertResult", typeof(System.Boolean), false, false, "", "");
            nodeInfo.AddDefaultValue("InvertResult", false);
            nodeInfo.AddValueInfo("SkipNullOrEmptyValues", typeof(System.Boolean), false, false, "", "");
            nodeInfo.AddDefaultValue("SkipNullOrEmptyValues", true);
            // The two rule-base skip templates use calculators that read through
            // IModelMessageTemplateRuleBase.
            nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue));
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(System.String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue));
            // Neither TargetCriteria nor TargetCollectionAggregate has a default registered here.
            nodeInfo.AddValueInfo("TargetCriteria", typeof(System.String), false, false, "", "");
            nodeInfo.AddValueInfo("TargetCollectionAggregate", typeof(System.Nullable<DevExpress.Data.Filtering.Aggregate>), false, false, "", "");
        }
        /// <summary>
        /// Calculator entry point registered in InitializeNodeInfo. The cast assumes the node is a
        /// ModelRuleValueComparison; any other ModelNode type throws InvalidCastException here.
        /// </summary>
        public static object GetMessageTemplateMustBeEqualToOperandDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelAssembly.ModelRuleValueComparison)node).GetMessageTemplateMustBeEqualToOperandDefaultValue();
        }
        /// <summary>
        /// Walks from this.Root: a cast to IModelApplicationValidation reaches
        /// Validation.ErrorMessageTemplates, and a cast of that to the templates extender reaches
        /// RuleValueComparison, whose equals template is returned. A root that does not implement
        /// IModelApplicationValidation makes the first cast throw.
        /// </summary>
        private object GetMessageTemplateMustBeEqualToOperandDefaultValue() {
            return ((DevExpress.ExpressApp.Validation.IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleValueComparison.MessageTemplateMustBeEqualToOperand;
        }
        /// <summary>
        /// Same forwarding pattern as the equals calculator, for the greater-than template.
        /// </summary>
        public static object GetMessageTemplateMustBeGreaterThanOperandDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelAssembly.ModelRuleValueComparison)node).GetMessageTemplateMustBeGreaterThanOperandDefaultValue();
        }
        /// <summary>
        /// Same root path as the equals getter, reading the greater-than template instead.
        /// </summary>
        private object GetMessageTemplateMustBeGreaterThanOperandDefaultValue() {
            return ((DevExpress.ExpressApp.Validation.IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleValueComparison.MessageTemplateMustBeGreaterThanOperand;
        }
        public static object GetMessageTemplateMustBeGreaterThanOrEqualToOperandDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelAssembly.ModelRuleValueComparison)node).GetMessageTemplateMustBeGreaterThanOrEqualToOperandDefaultValue();
        }
        /// <summary>
        /// Same root path, reading the greater-than-or-equal template.
        /// </summary>
        private object GetMessageTemplateMustBeGreaterThanOrEqualToOperandDefaultValue() {
            return ((DevExpress.ExpressApp.Validation.IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleValueComparison.MessageTemplateMustBeGreaterThanOrEqualToOperand;
        }
        public static object GetMessageTemplateMustBeLessThanOperandDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelAssembly.ModelRuleValueComparison)node).GetMessageTemplateMustBeLessThanOperandDefaultValue();
        }
        /// <summary>
        /// Same root path, reading the less-than template.
        /// </summary>
        private object GetMessageTemplateMustBeLessThanOperandDefaultValue() {
            return ((DevExpress.ExpressApp.Validation.IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleValueComparison.MessageTemplateMustBeLessThanOperand;
        }
        public static object GetMessageTemplateMustBeLessThanOrEqualToOperandDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelAssembly.ModelRuleValueComparison)node).GetMessageTemplateMustBeLessThanOrEqualToOperandDefaultValue();
        }
        /// <summary>
        /// Same root path, reading the less-than-or-equal template.
        /// </summary>
        private object GetMessageTemplateMustBeLessThanOrEqualToOperandDefaultValue() {
            return ((DevExpress.ExpressApp.Validation.IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleValueComparison.MessageTemplateMustBeLessThanOrEqualToOperand;
        }
        public static object GetMessageTemplateMustNotBeEqualToOperandDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelAssembly.ModelRuleValueComparison)node).GetMessageTemplateMustNotBeEqualToOperandDefaultValue();
        }
        /// <summary>
        /// Same root path, reading the not-equal template.
        /// </summary>
        private object GetMessageTemplateMustNotBeEqualToOperandDefaultValue() {
            return ((DevExpress.ExpressApp.Validation.IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleValueComparison.MessageTemplateMustNotBeEqualToOperand;
        }
        public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelAssembly.ModelRuleValueComparison)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
        }
        /// <summary>
        /// Same root path plus one more cast: RuleValueComparison is cast to
        /// IModelMessageTemplateRuleCollectionProperty, the interface through which the collection
        /// template is read. If that object does not implement it, the cast throws.
        /// </summary>
        private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
            return ((DevExpress.ExpressApp.Validation.IModelMessageTemplateRuleCollectionProperty)((DevExpress.ExpressApp.Validation.IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleValueComparison).MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
        }
        public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelAssembly.ModelRuleValueComparison)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
        }
        /// <summary>
        /// Reads the collection suffix through the same collection-property interface cast as the
        /// template above.
        /// </summary>
        private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
            return ((DevExpress.ExpressApp.Validation.IModelMessageTemplateRuleCollectionProperty)((DevExpress.ExpressApp.Validation.IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleValueComparison).MessageTemplateCollectionValidationMessageSuffix;
        }
        /// <summary>
        /// Forwarding entry for the Name calculator, with the same cast requirement as the template
        /// calculators.
        /// </summary>
        public static object GetNameDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelAssembly.ModelRuleValueComparison)node).GetNameDefaultValue();
        }
        /// <summary>
        /// Delegates to RuleBasePropertiesLogic.Get_Name, passing this node as the rule properties,
        /// so the helper can read any of this node's other values.
        /// </summary>
        private object GetNameDefaultValue() {
            return DevExpress.ExpressApp.Validation.RuleBasePropertiesLogic.Get_Name(this);
        }
        public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelAssembly.ModelRuleValueComparison)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
        }
        /// <summary>
        /// Reads the skip template through a cast of RuleValueComparison to
        /// IModelMessageTemplateRuleBase instead of the collection-property interface.
        /// </summary>
        private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
            return ((DevExpress.ExpressApp.Validation.IModelMessageTemplateRuleBase)((DevExpress.ExpressApp.Validation.IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleValueComparison).MessageTemplateSkipNullOrEmptyValues;
        }
        public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelAssembly.ModelRuleValueComparison)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
        }
        /// <summary>
        /// Same IModelMessageTemplateRuleBase cast, reading the target-criteria template.
        /// </summary>
        private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
            return ((DevExpress.ExpressApp.Validation.IModelMessageTemplateRuleBase)((DevExpress.ExpressApp.Validation.IModelValidationDefaultErrorMessageTemplatesExtender)((DevExpress.ExpressApp.Validation.IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleValueComparison).MessageTemplateTargetDoesNotSatisfyTargetCriteria;
        }
        /// <summary>
        /// Adds nothing to ModelNode. The value slots used by the accessors come from the nodeInfo
        /// that InitializeNodeInfo filled in.
        /// </summary>
        public ModelRuleValueComparison(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
        }
        [Category("Data")]
        [TypeConverter("System.ComponentModel.StringConverter, System.ComponentModel.TypeConverter, Version=9.0.0.0, Cu" +
            "lture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [Description("Specifies the value to be compared with the target property’s value.")]
        public System.Object RightOperand {
            // Reads the slot named "RightOperand". The key must match the registration, and the
            // stored object is returned as is.
            get {
                return this.GetValue<System.Object>("RightOperand");
            }
            set {
                this.SetValue<System.Object>("RightOperand", value);
            }
        }
        [Category("Data")]
        [Description("Specifies the value to be compared with the target property’s value.")]
        public System.String RightOperandExpression {
            get {
                return this.GetValue<System.String>("RightOperandExpression");
            }
            // Stores without a hook, unlike RightOperandExpression.
            set {
                // The hook runs before SetValue, so inside it this node still reports the previous
                // RightOperandExpression. If the hook throws, the new value is never stored.
                DevExpress.ExpressApp.Validation.RuleValueComparisonPropertiesLogic.BeforeSet_RightOperandExpression(this, value);
                this.SetValue<System.String>("RightOperandExpression", value);
            }
        }
        [Category("Data")]
        [Description("Specifies the operator type to be used for comparison.")]
        public DevExpress.Persistent.Validation.ValueComparisonType OperatorType {
            get {
                return this.GetValue<DevExpress.Persistent.Validation.ValueComparisonType>("OperatorType");
            }
            set {
                // Stored as the enum value; which template applies follows from this value, per
                // the template descriptions.
                this.SetValue<DevExpress.Persistent.Validation.ValueComparisonType>("OperatorType", value);
            }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must be equal to \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validati" +
            "on Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is" +
            " set to ValueComparisonType.Equals.")]
        public System.String MessageTemplateMustBeEqualToOperand {
            get {
                // Returns the calculator's value from the root templates when nothing has been set
                // on this node, and the set value otherwise.
                return this.GetValue<System.String>("MessageTemplateMustBeEqualToOperand");
            }
            set {
                // Setting a value here replaces, for this node only, the template otherwise read
                // from the application-wide templates.
                this.SetValue<System.String>("MessageTemplateMustBeEqualToOperand", value);
            }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must be greater than \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validati" +
            "on Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is" +
            " set to ValueComparisonType.GreaterThan.")]
        public System.String MessageTemplateMustBeGreaterThanOperand {
            get {
                return this.GetValue<System.String>("MessageTemplateMustBeGreaterThanOperand");
            }
            set {
                // Plain stores like this one run no hook; only the four properties with BeforeSet
                // calls do.
                this.SetValue<System.String>("MessageTemplateMustBeGreaterThanOperand", value);
            }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must be greater than or equal to \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validati" +
            "on Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is" +
            " set to ValueComparisonType.GreaterThanOrEqual.")]
        public System.String MessageTemplateMustBeGreaterThanOrEqualToOperand {
            get {
                return this.GetValue<System.String>("MessageTemplateMustBeGreaterThanOrEqualToOperand");
            }
            set {
                this.SetValue<System.String>("MessageTemplateMustBeGreaterThanOrEqualToOperand", value);
            }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must be less than \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validati" +
            "on Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is" +
            " set to ValueComparisonType.LessThan.")]
        public System.String MessageTemplateMustBeLessThanOperand {
            get {
                return this.GetValue<System.String>("MessageTemplateMustBeLessThanOperand");
            }
            set {
                this.SetValue<System.String>("MessageTemplateMustBeLessThanOperand", value);
            }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must be less than or equal to \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validati" +
            "on Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is" +
            " set to ValueComparisonType.LessThanOrEqual.")]
        public System.String MessageTemplateMustBeLessThanOrEqualToOperand {
            get {
                return this.GetValue<System.String>("MessageTemplateMustBeLessThanOrEqualToOperand");
            }
            set {
                this.SetValue<System.String>("MessageTemplateMustBeLessThanOrEqualToOperand", value);
            }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must not be equal to \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validati" +
            "on Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is" +
            " set to ValueComparisonType.NotEquals.")]
        public System.String MessageTemplateMustNotBeEqualToOperand {
            get {
                return this.GetValue<System.String>("MessageTemplateMustNotBeEqualToOperand");
            }
            set {
                // Last of the six operator templates; all six follow the same get and set pattern
                // over their own key.
                this.SetValue<System.String>("MessageTemplateMustNotBeEqualToOperand", value);
            }
        }
        [Category("Data")]
        [Description("Specifies the property which must satisfy the Validation Rule.")]
        public System.String TargetPropertyName {
            get {
                return this.GetValue<System.String>("TargetPropertyName");
            }
            set {
                // Hook first, store second: the hook sees the old target property name and can
                // reject the new one by throwing before the slot changes.
                DevExpress.ExpressApp.Validation.RulePropertyValuePropertiesLogic.BeforeSet_TargetPropertyName(this, value);
                this.SetValue<System.String>("TargetPropertyName", value);
            }
        }
        [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Ver" +
            "sion=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Category("Data")]
        [Description("If the Validation Rule is applied to a collection property, specifies the type in which th" +
            "e collection property is declared.")]
        public System.Type TargetCollectionOwnerType {
            get {
                return this.GetValue<System.Type>("TargetCollectionOwnerType");
            }
            set {
                // Stores the Type directly. Conversion from and to text is left to the converter
                // named in the attribute and the slot registration.
                this.SetValue<System.Type>("TargetCollectionOwnerType", value);
            }
        }
        [Category("Data")]
        [Description("Specifies the collection property for which the current Validation Rule will be checked.")]
        public System.String TargetCollectionPropertyName {
            get {
                return this.GetValue<System.String>("TargetCollectionPropertyName");
            }
            set {
                // Same hook-then-store order as TargetPropertyName, using the
                // collection-properties logic.
                DevExpress.ExpressApp.Validation.RuleCollectionPropertyPropertiesLogic.BeforeSet_TargetCollectionPropertyName(this, value);
                this.SetValue<System.String>("TargetCollectionPropertyName", value);
            }
        }
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{Target" +
            "CollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
        [Category("Format")]
        [Description("Specifies the message displayed when the Validation Rule was not checked because a valida" +
            "ted object is not an element of the target collection.")]
        public System.String MessageTemplateTargetDoesNotSatisfyCollectionCriteria {
            get {
                return this.GetValue<System.String>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria");
            }
            set {
                // Overrides the collection template read from the application-wide templates.
                this.SetValue<System.String>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value);
            }
        }
        [Localizable(true)]
        [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection e" +
            "lements).")]
        [Category("Format")]
        [Description("Specifies the additional text that will be displayed in the Validation Error window when " +
            "the Validation Rule applied to a collection property is broken.")]
        public System.String MessageTemplateCollectionValidationMessageSuffix {
            get {
                return this.GetValue<System.String>("MessageTemplateCollectionValidationMessageSuffix");
            }
            set {
                this.SetValue<System.String>("MessageTemplateCollectionValidationMessageSuffix", value);
            }
        }
        [Localizable(true)]
        [Description("Specifies the name of the Validation Rule.")]
        public System.String Name {
            get {
                // Returns the platform-computed name until a value is set explicitly.
                return this.GetValue<System.String>("Name");
            }
            set {
                this.SetValue<System.String>("Name", value);
            }
        }
        [Localizable(true)]
        [Category("Format")]
        [Description("Specifies custom informational text displayed in a validation error message for a broken " +
            "Validation Rule instead of the default message templates specified in the Messag" +
            "eTemplate… properties.")]
        public System.String CustomMessageTemplate {
            get {
                // Without a registered default, this getter reports only what was set on this
                // node.
                return this.GetValue<System.String>("CustomMessageTemplate");
            }
            set {
                this.SetValue<System.String>("CustomMessageTemplate", value);
            }
        }
        [TypeConverter("DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.P" +
            "ersistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d175" +
            "4d700e49a")]
        [Category("Data")]
        [RefreshProperties(RefreshProperties.All)]
        [Description("Specifies the type of the object for which the Validation Rule will be checked.")]
        public System.Type TargetType {
            get {
                return this.GetValue<System.Type>("TargetType");
            }
            set {
                // Hook before store, as with the other three hooked setters. Because of
                // RefreshProperties.All, a property grid re-reads the other properties after this
                // change.
                DevExpress.ExpressApp.Validation.RuleBasePropertiesLogic.BeforeSet_TargetType(this, value);
                this.SetValue<System.Type>("TargetType", value);
            }
        }
        [Category("Behavior")]
        [DefaultValue(DevExpress.Persistent.Validation.ValidationResultType.Error)]
        public DevExpress.Persistent.Validation.ValidationResultType ResultType {
            get {
                // Returns Error until a value is set, from the constant registered in
                // InitializeNodeInfo.
                return this.GetValue<DevExpress.Persistent.Validation.ValidationResultType>("ResultType");
            }
            set {
                this.SetValue<DevExpress.Persistent.Validation.ValidationResultType>("ResultType", value);
            }
        }
        [Category("Behavior")]
        [TypeConverter("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persi" +
            "stent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700" +
            "e49a")]
        [Description("Specifies the Contexts for checking the current Validation Rule.")]
        public System.String TargetContextIDs {
            get {
                // The string is stored as entered; parsing into contexts is left to the converter
                // and the validation code.
                return this.GetValue<System.String>("TargetContextIDs");
            }
            set {
                this.SetValue<System.String>("TargetContextIDs", value);
            }
        }
        [DefaultValue(false)]
        [Category("Behavior")]
        [Description("Specifies whether the Validation Rule is applied directly.")]
        public System.Boolean InvertResult {
            get {
                // Returns false until set, from the registered constant.
                return this.GetValue<System.Boolean>("InvertResult");
            }
            set {
                this.SetValue<System.Boolean>("InvertResult", value);
            }
        }
        [DefaultValue(true)]
        [Category("Behavior")]
        [Description("Specifies whether the Validation Rule is checked for the properties that are set to null " +
            "(Nothing in VB), an empty string (for string type properties) or a minimal date (" +
            "for DateTime type properties).")]
        public System.Boolean SkipNullOrEmptyValues {
            get {
                // Returns true until set, so null or empty targets are skipped by default.
                return this.GetValue<System.Boolean>("SkipNullOrEmptyValues");
            }
            set {
                this.SetValue<System.Boolean>("SkipNullOrEmptyValues", value);
            }
        }
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
        [Category("Format")]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked" +
            " because the target properties are not specified.")]
        public System.String MessageTemplateSkipNullOrEmptyValues {
            get {
                // Falls back to the root's rule-base skip template when unset on this node.
                return this.GetValue<System.String>("MessageTemplateSkipNullOrEmptyValues");
            }
            set {
                this.SetValue<System.String>("MessageTemplateSkipNullOrEmptyValues", value);
            }
        }
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule\'s " +
            "target criteria.")]
        [Category("Format")]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked" +
            " because the criteria specified by the RuleBaseProperties.TargetCriteria propert" +
            "y is not satisfied by the validated object.")]
        public System.String MessageTemplateTargetDoesNotSatisfyTargetCriteria {
            get {
                // Falls back to the root's target-criteria template when unset on this node.
                return this.GetValue<System.String>("MessageTemplateTargetDoesNotSatisfyTargetCriteria");
            }
            set {
                this.SetValue<System.String>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value);
            }
        }
        [Category("Behavior")]
        [Description("Specifies the criteria that must be satisfied by the validated object to allow checking t" +
            "he Validation Rule.")]
        [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.Expres" +
            "sApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e4" +
            "9a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, Pu" +
            "blicKeyToken=b03f5f7f11d50a3a")]
        public System.String TargetCriteria {
            get {
                // Criteria text as stored; no parsing happens in this accessor.
                return this.GetValue<System.String>("TargetCriteria");
            }
            set {
                this.SetValue<System.String>("TargetCriteria", value);
            }
        }
        [Description("Specifies the aggregate function to be checked by the Validation Rule, if a Rule is appli" +
            "ed to a collection property.")]
        [Category("Behavior")]
        public System.Nullable<DevExpress.Data.Filtering.Aggregate> TargetCollectionAggregate {
            get {
                // With no registered default, this getter reports only what was set on this node.
                return this.GetValue<System.Nullable<DevExpress.Data.Filtering.Aggregate>>("TargetCollectionAggregate");
            }
            set {
                // A null value can be stored here, since the slot is registered with the Nullable
                // type.
                this.SetValue<System.Nullable<DevExpress.Data.Filtering.Aggregate>>("TargetCollectionAggregate", value);
            }
        }
    }
}
