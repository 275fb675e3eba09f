/*
 * Defines an application model node that holds the settings of a navigation permission validation
 * rule. The framework calls the static InitializeNodeInfo to register each stored value, its type
 * and its default, and the static Create to build node instances. Each property then reads and
 * writes those values through GetValue and SetValue, keyed by the same string names. The defaults
 * for Name and three message templates are computed on demand: Name comes from
 * RuleBasePropertiesLogic, and the templates come from the shared error message templates under
 * the model root.
 */
using System;
using System.ComponentModel;
using System.Linq;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.FileAttachment.Win;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Office.Win;
using DevExpress.ExpressApp.PivotGrid;
using DevExpress.ExpressApp.Scheduler.Win;
using DevExpress.ExpressApp.Scheduler.Win.Editors;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.Utils;
using DevExpress.ExpressApp.Validation;
using DevExpress.ExpressApp.Win.Editors;
using DevExpress.Persistent.Validation;

namespace ModelAssembly {
    /// <summary>
    /// Implements both the model node interfaces and the rule property interfaces, so the same
    /// object serves as a model node and as the source of the rule's settings.
    /// </summary>
    public class ModelRuleNavigationPermission : ModelNode, IModelRuleNavigationPermission, IModelRuleBase, IModelNode, IRuleNavigationPermissionProperties, IRuleBaseProperties {
        /// <summary>
        /// Factory that the model passes around as a delegate, so new nodes of this kind get the
        /// node info prepared by InitializeNodeInfo.
        /// </summary>
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelRuleNavigationPermission(nodeInfo, nodeId);
        }
        /// <summary>
        /// Registers every stored value of this node, and must run before any property getter or
        /// setter uses these names.
        /// </summary>
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            // The third argument is true for exactly the five string values whose properties carry
            // Localizable(true); every other value passes false.
            nodeInfo.AddValueInfo("MessageTemplateNavigationPermission", typeof(string), true, false, "", "");
            // Registers a calculator rather than a fixed string, so the default follows whatever
            // the root's template holds when the value is read.
            nodeInfo.AddDefaultValue("MessageTemplateNavigationPermission", new ModelValueDefaultCalculator(GetMessageTemplateNavigationPermissionDefaultValue), (string)null);
            nodeInfo.AddValueInfo("Name", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("Name", new ModelValueDefaultCalculator(GetNameDefaultValue), (string)null);
            nodeInfo.AddValueInfo("CustomMessageTemplate", typeof(string), true, false, "", "");
            // The converter is given as an assembly-qualified type name string that matches the
            // TypeConverter attribute on the TargetType property.
            nodeInfo.AddValueInfo("TargetType", typeof(Type), false, false, "", "DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("ResultType", typeof(ValidationResultType), false, false, "", "");
            // These fixed defaults (Error, false, true) match the DefaultValue attributes on
            // ResultType, InvertResult and SkipNullOrEmptyValues, and both should be changed
            // together.
            nodeInfo.AddDefaultValue("ResultType", ValidationResultType.Error);
            nodeInfo.AddValueInfo("TargetContextIDs", typeof(string), false, false, "", "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("InvertResult", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("InvertResult", false);
            nodeInfo.AddValueInfo("SkipNullOrEmptyValues", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("SkipNullOrEmptyValues", true);
            nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), (string)null);
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), (string)null);
            // TargetCriteria and TargetContextIDs get no registered default, unlike the other
            // values above.
            nodeInfo.AddValueInfo("TargetCriteria", typeof(string), false, false, "", "");
        }
        /// <summary>
        /// Static adapter with the calculator signature; the cast throws InvalidCastException if
        /// the node passed in is not a ModelRuleNavigationPermission.
        /// </summary>
        public static object GetMessageTemplateNavigationPermissionDefaultValue(ModelNode node) {
            return ((ModelRuleNavigationPermission)node).GetMessageTemplateNavigationPermissionDefaultValue();
        }
        /// <summary>
        /// Walks from Root through its Validation node to
        /// ErrorMessageTemplates.RuleNavigationPermission, so every rule of this kind shares one
        /// default template unless it sets its own; a root that does not implement
        /// IModelApplicationValidation makes the cast throw.
        /// </summary>
        private object GetMessageTemplateNavigationPermissionDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleNavigationPermission.MessageTemplateNavigationPermission;
        }
        public static object GetNameDefaultValue(ModelNode node) {
            return ((ModelRuleNavigationPermission)node).GetNameDefaultValue();
        }
        /// <summary>
        /// Delegates to shared rule logic, so the default name is derived the same way as for other
        /// rules that use RuleBasePropertiesLogic.
        /// </summary>
        private object GetNameDefaultValue() {
            return RuleBasePropertiesLogic.Get_Name(this);
        }
        public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
            return ((ModelRuleNavigationPermission)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
        }
        private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
            // Takes the same path as the navigation template default, then casts to
            // IModelMessageTemplateRuleBase to read the base rule template.
            return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleNavigationPermission).MessageTemplateSkipNullOrEmptyValues;
        }
        public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
            return ((ModelRuleNavigationPermission)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
        }
        private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
            // Same lookup path as the skip-empty template, reading the target-criteria message
            // instead.
            return ((IModelMessageTemplateRuleBase)((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleNavigationPermission).MessageTemplateTargetDoesNotSatisfyTargetCriteria;
        }
        /// <summary>
        /// Only forwards to ModelNode; all per-value setup lives in InitializeNodeInfo.
        /// </summary>
        public ModelRuleNavigationPermission(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
        }
        [Localizable(true)]
        [DefaultValue("You denied access to the following Navigation Items: {0}. " +
            "The Read operations for the corresponding types are not denied explicitly. To avoid unauthorized access to objects of these types, make sure the permissions for the following Target Types are correct:{1}")]
        [Category("Format")]
        [Description("")]
        public string MessageTemplateNavigationPermission {
            // The key string must match the name registered in InitializeNodeInfo; renaming only
            // one side breaks the link between this property and its stored value and default.
            get { return GetValue<string>("MessageTemplateNavigationPermission"); }
            set { SetValue<string>("MessageTemplateNavigationPermission", value); }
        }
        [Localizable(true)]
        [Description("Specifies the name of the Validation Rule.")]
        public string Name {
            // Returns the value from GetNameDefaultValue when no name has been set on this node.
            get { return GetValue<string>("Name"); }
            set { SetValue<string>("Name", value); }
        }
        [Localizable(true)]
        [Category("Format")]
        [Description("Specifies custom informational text displayed in a validation error message for a broken Validation Rule instead of the default message templates specified in the MessageTemplate… properties.")]
        public string CustomMessageTemplate {
            get { return GetValue<string>("CustomMessageTemplate"); }
            set { SetValue<string>("CustomMessageTemplate", value); }
        }
        [TypeConverter("DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Category("Data")]
        [RefreshProperties(RefreshProperties.All)]
        [Description("Specifies the type of the object for which the Validation Rule will be checked.")]
        public Type TargetType {
            // The RefreshProperties.All attribute makes a property grid reload every property
            // after TargetType changes.
            get { return GetValue<Type>("TargetType"); }
            set {
                // Runs before SetValue, so the shared logic still sees the previous TargetType on
                // this node while it handles the new value.
                RuleBasePropertiesLogic.BeforeSet_TargetType(this, value);
                SetValue<Type>("TargetType", value);
            }
        }
        [Category("Behavior")]
        [DefaultValue(ValidationResultType.Error)]
        public ValidationResultType ResultType {
            // Without an explicit value this reads Error, the default registered in
            // InitializeNodeInfo.
            get { return GetValue<ValidationResultType>("ResultType"); }
            set { SetValue<ValidationResultType>("ResultType", value); }
        }
        [Category("Behavior")]
        [TypeConverter("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Description("Specifies the Contexts for checking the current Validation Rule.")]
        public string TargetContextIDs {
            // Edited through DefaultValidationContextsConverter, the same converter registered for
            // this value in InitializeNodeInfo.
            get { return GetValue<string>("TargetContextIDs"); }
            set { SetValue<string>("TargetContextIDs", value); }
        }
        [DefaultValue(false)]
        [Category("Behavior")]
        [Description("Specifies whether the Validation Rule is applied directly.")]
        public bool InvertResult {
            // Reads false unless set, from the default registered in InitializeNodeInfo.
            get { return GetValue<bool>("InvertResult"); }
            set { SetValue<bool>("InvertResult", value); }
        }
        [DefaultValue(true)]
        [Category("Behavior")]
        [Description("Specifies whether the Validation Rule is checked for the properties that are set to null (Nothing in VB), an empty string (for string type properties) or a minimal date (for DateTime type properties).")]
        public bool SkipNullOrEmptyValues {
            // Reads true unless set, so by default the rule skips empty targets as its description
            // states.
            get { return GetValue<bool>("SkipNullOrEmptyValues"); }
            set { SetValue<bool>("SkipNullOrEmptyValues", value); }
        }
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
        [Category("Format")]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
        public string MessageTemplateSkipNullOrEmptyValues {
            // Uses the {Id} placeholder, while the navigation template uses the positional {0} and
            // {1} placeholders.
            get { return GetValue<string>("MessageTemplateSkipNullOrEmptyValues"); }
            set { SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value); }
        }
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
        [Category("Format")]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
        public string MessageTemplateTargetDoesNotSatisfyTargetCriteria {
            // Without an explicit value this returns the shared template read by
            // GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue.
            get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria"); }
            set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value); }
        }
        [Category("Behavior")]
        [Description("Specifies the criteria that must be satisfied by the validated object to allow checking the Validation Rule.")]
        [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public string TargetCriteria {
            // Stored as a plain string; the Editor attribute names a criteria editor control so
            // the model editor shows a criteria UI instead of a text box.
            get { return GetValue<string>("TargetCriteria"); }
            set { SetValue<string>("TargetCriteria", value); }
        }
    }
}
