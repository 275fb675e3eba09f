using DevExpress.ExpressApp.Validation;
namespace DevExpress.ExpressApp.Validation.BusinessObjects {
    using System;
    using System.ComponentModel;
    using DevExpress.ExpressApp.Model;
    using DevExpress.ExpressApp.Model.Core;
    using DevExpress.ExpressApp;
    public class ModelMessageTemplateRuleStringComparison : ModelNode, IModelMessageTemplateRuleStringComparison, IModelNode, IModelMessageTemplateRuleCollectionProperty, IModelMessageTemplateRuleBase {
        public static ModelNode Create(ModelNodeInfo nodeInfo, String nodeId) {
            return new ModelMessageTemplateRuleStringComparison(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            nodeInfo.AddValueInfo("MessageTemplateMustContain", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustContain", "\"{TargetPropertyName}\" must contain \"{OperandValue}\".");
            nodeInfo.AddValueInfo("MessageTemplateMustBeginWith", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustBeginWith", "\"{TargetPropertyName}\" must begin with \"{OperandValue}\".");
            nodeInfo.AddValueInfo("MessageTemplateMustEndWith", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustEndWith", "\"{TargetPropertyName}\" must end with \"{OperandValue}\".");
            nodeInfo.AddValueInfo("MessageTemplateMustBeEqual", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustBeEqual", "\"{TargetPropertyName}\" must be equal to \"{OperandValue}\".");
            nodeInfo.AddValueInfo("MessageTemplateMustNotBeEqual", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustNotBeEqual", "\"{TargetPropertyName}\" must not be equal to \"{OperandValue}\".");
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue), null);
            nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue), null);
            nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), null);
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), null);
        }
        public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(ModelNode node) {
            return ((ModelMessageTemplateRuleStringComparison)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
        }
        object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
        }
        
        public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node) {
            return ((ModelMessageTemplateRuleStringComparison)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
        }
        object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateCollectionValidationMessageSuffix;
        }
        public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
            return ((ModelMessageTemplateRuleStringComparison)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
        }
        object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateSkipNullOrEmptyValues;
        }
        public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
            return ((ModelMessageTemplateRuleStringComparison)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
        }
        object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria;
        }
        
        public ModelMessageTemplateRuleStringComparison(ModelNodeInfo nodeInfo, String nodeId) : base(nodeInfo, nodeId) { }
        
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must contain \"{OperandValue}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the StringComparisonType.Contains.")]
        public String MessageTemplateMustContain {
            get { return GetValue<String>("MessageTemplateMustContain"); }
            set { SetValue<String>("MessageTemplateMustContain", value); }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must begin with \"{OperandValue}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleStringComparisonProperties.OperatorType is set to StringComparisonType.StartsWith.")]
        public String MessageTemplateMustBeginWith {
            get { return GetValue<String>("MessageTemplateMustBeginWith"); }
            set { SetValue<String>("MessageTemplateMustBeginWith", value); }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must end with \"{OperandValue}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleStringComparisonProperties.OperatorType is set to StringComparisonType.EndsWith.")]
        public String MessageTemplateMustEndWith {
            get { return GetValue<String>("MessageTemplateMustEndWith"); }
            set { SetValue<String>("MessageTemplateMustEndWith", value); }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must be equal to \"{OperandValue}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleStringComparisonProperties.OperatorType is set to StringComparisonType.Equals.")]
        public String MessageTemplateMustBeEqual {
            get { return GetValue<String>("MessageTemplateMustBeEqual"); }
            set { SetValue<String>("MessageTemplateMustBeEqual", value); }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must not be equal to \"{OperandValue}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleStringComparisonProperties.OperatorType is set to StringComparisonType.NotEquals.")]
        public String MessageTemplateMustNotBeEqual {
            get { return GetValue<String>("MessageTemplateMustNotBeEqual"); }
            set { SetValue<String>("MessageTemplateMustNotBeEqual", value); }
        }
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection.")]
        [Category("Format")]
        [Description("Specifies the message displayed when the Validation Rule was not checked because a validated object is not an element of the target collection.")]
        public String MessageTemplateTargetDoesNotSatisfyCollectionCriteria {
            get { return GetValue<String>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria"); }
            set { SetValue<String>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value); }
        }
        [Localizable(true)]
        [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
        [Category("Format")]
        [Description("Specifies the additional text that will be displayed in the Validation Error window when the Validation Rule applied to a collection property is broken.")]
        public String MessageTemplateCollectionValidationMessageSuffix {
            get { return GetValue<String>("MessageTemplateCollectionValidationMessageSuffix"); }
            set { SetValue<String>("MessageTemplateCollectionValidationMessageSuffix", value); }
        }
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
        [Category("Format")]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
        public String MessageTemplateSkipNullOrEmptyValues {
            get { return GetValue<String>("MessageTemplateSkipNullOrEmptyValues"); }
            set { SetValue<String>("MessageTemplateSkipNullOrEmptyValues", value); }
        }
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
        [Category("Format")]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
        public String MessageTemplateTargetDoesNotSatisfyTargetCriteria {
            get { return GetValue<String>("MessageTemplateTargetDoesNotSatisfyTargetCriteria"); }
            set { SetValue<String>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value); }
        }
    }
}
