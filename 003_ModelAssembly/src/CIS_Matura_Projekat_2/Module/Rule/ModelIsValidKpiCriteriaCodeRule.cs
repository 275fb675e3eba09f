/*
 * Defines the application-model node that holds one validation rule's settings: its name, target
 * type, result type, contexts, criteria and message templates. InitializeNodeInfo registers each
 * value under a string key, with its type and default, and every property getter and setter reads
 * or writes that same key through the ModelNode base. Some defaults are constants. Others are
 * computed when read: the Name default comes from RuleBasePropertiesLogic, and the two message
 * templates walk up to the model root. There they read the application-wide templates held by the
 * RuleBase child of Validation.ErrorMessageTemplates, so the rule follows any change made there.
 */
using System;
using System.ComponentModel;
using System.Linq;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Validation;
using DevExpress.Persistent.Validation;

namespace CIS_Matura_Projekat_2.Module.Rule
{
    /// <summary>
    /// The node keeps no fields of its own: every value lives in the ModelNode storage. A property
    /// works only while its key string matches a key registered in InitializeNodeInfo.
    /// </summary>
    public class ModelIsValidKpiCriteriaCodeRule : ModelNode, IModelIsValidKpiCriteriaCodeRule
    {
        /// <summary>
        /// Factory the model framework calls to build this node from its node info and id; it only
        /// forwards to the constructor.
        /// </summary>
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
        {
            return new ModelIsValidKpiCriteriaCodeRule(nodeInfo, nodeId);
        }
        /// <summary>
        /// Registers the node's schema. The third AddValueInfo argument is true exactly for the
        /// properties marked [Localizable(true)]. The last argument repeats the TypeConverter named
        /// on the matching property, and it appears only for TargetType and TargetContextIDs.
        /// </summary>
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
        {
            nodeInfo.AddValueInfo("Name", typeof(String), true, false, "", "");
            // The Name default is not stored. It is computed on read through GetNameDefaultValue,
            // so it can change with other node values until Name is set explicitly.
            nodeInfo.AddDefaultValue("Name", new ModelValueDefaultCalculator(GetNameDefaultValue), null);
            nodeInfo.AddValueInfo("CustomMessageTemplate", typeof(String), true, false, "", "");
            nodeInfo.AddValueInfo("TargetType", typeof(Type), false, false, "", "DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("ResultType", typeof(ValidationResultType), false, false, "", "");
            // Matches the [DefaultValue(ValidationResultType.Error)] on ResultType, so an unset
            // rule reports as an error.
            nodeInfo.AddDefaultValue("ResultType", ValidationResultType.Error);
            nodeInfo.AddValueInfo("TargetContextIDs", typeof(String), false, false, "", "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("InvertResult", typeof(bool), false, false, "", "");
            // InvertResult defaults to false and SkipNullOrEmptyValues to true; both match the
            // [DefaultValue] attributes on the properties.
            nodeInfo.AddDefaultValue("InvertResult", false);
            nodeInfo.AddValueInfo("SkipNullOrEmptyValues", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("SkipNullOrEmptyValues", true);
            nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(String), true, false, "", "");
            // The calculator reads RuleBase.MessageTemplateSkipNullOrEmptyValues from the root on
            // every read of an unset value. With nothing customised anywhere, that resolves to the
            // constant registered in ModelMessageTemplateRuleBase.
            nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), null);
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), null);
            // TargetCriteria, like TargetType and TargetContextIDs, registers no default value.
            nodeInfo.AddValueInfo("TargetCriteria", typeof(String), false, false, "", "");
        }
        /// <summary>
        /// Adapter needed because ModelValueDefaultCalculator receives a plain ModelNode. The cast
        /// throws InvalidCastException if the calculator is attached to any other node type.
        /// </summary>
        public static object GetNameDefaultValue(ModelNode node)
        {
            return ((ModelIsValidKpiCriteriaCodeRule)node).GetNameDefaultValue();
        }
        /// <summary>
        /// Delegates to RuleBasePropertiesLogic.Get_Name with this node, so the default name is
        /// derived from the node's current state.
        /// </summary>
        private object GetNameDefaultValue() { return RuleBasePropertiesLogic.Get_Name(this); }
        public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node)
        {
            return ((ModelIsValidKpiCriteriaCodeRule)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
        }
        /// <summary>
        /// Casts Root to IModelApplicationValidation and casts its ErrorMessageTemplates to the
        /// extender to reach RuleBase. Either cast throws if the root or the templates node lacks
        /// that interface.
        /// </summary>
        private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() { return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateSkipNullOrEmptyValues; }
        public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node)
        {
            return ((ModelIsValidKpiCriteriaCodeRule)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
        }
        /// <summary>
        /// Same path as the skip-template default, but returns the target-criteria template from
        /// RuleBase.
        /// </summary>
        private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() { return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)this.Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria; }
        /// <summary>
        /// Sets no values; every default comes from the registrations in InitializeNodeInfo.
        /// </summary>
        public ModelIsValidKpiCriteriaCodeRule(ModelNodeInfo nodeInfo, string nodeId)
            : base(nodeInfo, nodeId)
        {
        }
        [Localizable(true)]
        [Description("Specifies the name of the Validation Rule.")]
        public string Name
        {
            // Returns the stored value when one is set, otherwise the default registered for
            // "Name".
            get { return GetValue<String>("Name"); }
            set { SetValue<String>("Name", value); }
        }
        [Localizable(true)]
        [Category("Format")]
        [Description("Specifies custom informational text displayed in a validation error message for a broken Validation Rule instead of the default message templates specified in the MessageTemplate… properties.")]
        public string CustomMessageTemplate
        {
            get { return GetValue<String>("CustomMessageTemplate"); }
            set { SetValue<String>("CustomMessageTemplate", value); }
        }
        [TypeConverter("DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Category("Data")]
        [RefreshProperties(System.ComponentModel.RefreshProperties.All)]
        [Description("Specifies the type of the object for which the Validation Rule will be checked.")]
        public Type TargetType
        {
            get { return GetValue<Type>("TargetType"); }
            // BeforeSet_TargetType receives the new value while the node still holds the old
            // TargetType, because SetValue runs only after it.
            set { RuleBasePropertiesLogic.BeforeSet_TargetType(this, value); SetValue<Type>("TargetType", value); }
        }
        [Category("Behavior")]
        [DefaultValue(ValidationResultType.Error)]
        public DevExpress.Persistent.Validation.ValidationResultType ResultType
        {
            get { return GetValue<ValidationResultType>("ResultType"); }
            set { SetValue<ValidationResultType>("ResultType", value); }
        }
        [Category("Behavior")]
        [TypeConverter("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Description("Specifies the Contexts for checking the current Validation Rule.")]
        public string TargetContextIDs
        {
            get { return GetValue<String>("TargetContextIDs"); }
            set { SetValue<String>("TargetContextIDs", value); }
        }
        [DefaultValue(false)]
        [Category("Behavior")]
        [Description("Specifies whether the Validation Rule is applied directly.")]
        public bool InvertResult
        {
            get { return GetValue<bool>("InvertResult"); }
            set { SetValue<bool>("InvertResult", value); }
        }
        [DefaultValue(true)]
        [Category("Behavior")]
        [Description("Specifies whether the Validation Rule is checked for the properties that are set to null (Nothing in VB), an empty string (for string type properties) or a minimal date (for DateTime type properties).")]
        public bool SkipNullOrEmptyValues
        {
            get { return GetValue<bool>("SkipNullOrEmptyValues"); }
            set { SetValue<bool>("SkipNullOrEmptyValues", value); }
        }
        /// <summary>
        /// This attribute repeats the RuleBase constant, but the value actually used comes from the
        /// calculator registered in InitializeNodeInfo. The two differ once the application-wide
        /// RuleBase template is edited.
        /// </summary>
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
        [Category("Format")]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
        public string MessageTemplateSkipNullOrEmptyValues
        {
            get { return GetValue<String>("MessageTemplateSkipNullOrEmptyValues"); }
            set { SetValue<String>("MessageTemplateSkipNullOrEmptyValues", value); }
        }
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
        [Category("Format")]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
        public string MessageTemplateTargetDoesNotSatisfyTargetCriteria
        {
            get { return GetValue<String>("MessageTemplateTargetDoesNotSatisfyTargetCriteria"); }
            set { SetValue<String>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value); }
        }
        /// <summary>
        /// The criteria is kept as a plain string; the Editor attribute only names the designer
        /// control used to edit it.
        /// </summary>
        [Category("Behavior")]
        [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [Description("Specifies the criteria that must be satisfied by the validated object to allow checking the Validation Rule.")]
        public string TargetCriteria
        {
            // Stored and returned unparsed; no syntax check happens when the value is set.
            get { return GetValue<String>("TargetCriteria"); }
            set { SetValue<String>("TargetCriteria", value); }
        }
    }
}
