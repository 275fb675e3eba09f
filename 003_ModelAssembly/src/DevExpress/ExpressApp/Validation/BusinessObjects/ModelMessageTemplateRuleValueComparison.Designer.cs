using DevExpress.ExpressApp.Validation;
namespace DevExpress.ExpressApp.Validation.BusinessObjects {
    using System;
    using System.ComponentModel;
    using DevExpress.ExpressApp.Model;
    using DevExpress.ExpressApp.Model.Core;
    using DevExpress.ExpressApp;
    public class ModelMessageTemplateRuleValueComparison : ModelNode, IModelMessageTemplateRuleValueComparison, IModelNode, IModelMessageTemplateRuleCollectionProperty, IModelMessageTemplateRuleBase {
        public static ModelNode Create(ModelNodeInfo nodeInfo, String nodeId) {
            return new ModelMessageTemplateRuleValueComparison(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            nodeInfo.AddValueInfo("MessageTemplateMustBeEqualToOperand", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustBeEqualToOperand", "\"{TargetPropertyName}\" must be equal to \"{RightOperand}\".");
            nodeInfo.AddValueInfo("MessageTemplateMustBeGreaterThanOperand", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustBeGreaterThanOperand", "\"{TargetPropertyName}\" must be greater than \"{RightOperand}\".");
            nodeInfo.AddValueInfo("MessageTemplateMustBeGreaterThanOrEqualToOperand", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustBeGreaterThanOrEqualToOperand", "\"{TargetPropertyName}\" must be greater than or equal to \"{RightOperand}\".");
            nodeInfo.AddValueInfo("MessageTemplateMustBeLessThanOperand", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustBeLessThanOperand", "\"{TargetPropertyName}\" must be less than \"{RightOperand}\".");
            nodeInfo.AddValueInfo("MessageTemplateMustBeLessThanOrEqualToOperand", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustBeLessThanOrEqualToOperand", "\"{TargetPropertyName}\" must be less than or equal to \"{RightOperand}\".");
            nodeInfo.AddValueInfo("MessageTemplateMustNotBeEqualToOperand", typeof(String), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateMustNotBeEqualToOperand", "\"{TargetPropertyName}\" must not be equal to \"{RightOperand}\".");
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
            return ((ModelMessageTemplateRuleValueComparison)node).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
        }
        object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
        }
        
        public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(ModelNode node) {
            return ((ModelMessageTemplateRuleValueComparison)node).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
        }
        object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleCollectionProperty.MessageTemplateCollectionValidationMessageSuffix;
        }
        public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(ModelNode node) {
            return ((ModelMessageTemplateRuleValueComparison)node).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
        }
        object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateSkipNullOrEmptyValues;
        }
        public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(ModelNode node) {
            return ((ModelMessageTemplateRuleValueComparison)node).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
        }
        object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)((IModelApplicationValidation)Root).Validation.ErrorMessageTemplates).RuleBase.MessageTemplateTargetDoesNotSatisfyTargetCriteria;
        }
        
        public ModelMessageTemplateRuleValueComparison(ModelNodeInfo nodeInfo, String nodeId) : base(nodeInfo, nodeId) { }
        
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must be equal to \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is set to ValueComparisonType.Equals.")]
        public String MessageTemplateMustBeEqualToOperand {
            get { return GetValue<String>("MessageTemplateMustBeEqualToOperand"); }
            set { SetValue<String>("MessageTemplateMustBeEqualToOperand", value); }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must be greater than \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is set to ValueComparisonType.GreaterThan.")]
        public String MessageTemplateMustBeGreaterThanOperand {
            get { return GetValue<String>("MessageTemplateMustBeGreaterThanOperand"); }
            set { SetValue<String>("MessageTemplateMustBeGreaterThanOperand", value); }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must be greater than or equal to \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is set to ValueComparisonType.GreaterThanOrEqual.")]
        public String MessageTemplateMustBeGreaterThanOrEqualToOperand {
            get { return GetValue<String>("MessageTemplateMustBeGreaterThanOrEqualToOperand"); }
            set { SetValue<String>("MessageTemplateMustBeGreaterThanOrEqualToOperand", value); }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must be less than \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is set to ValueComparisonType.LessThan.")]
        public String MessageTemplateMustBeLessThanOperand {
            get { return GetValue<String>("MessageTemplateMustBeLessThanOperand"); }
            set { SetValue<String>("MessageTemplateMustBeLessThanOperand", value); }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must be less than or equal to \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is set to ValueComparisonType.LessThanOrEqual.")]
        public String MessageTemplateMustBeLessThanOrEqualToOperand {
            get { return GetValue<String>("MessageTemplateMustBeLessThanOrEqualToOperand"); }
            set { SetValue<String>("MessageTemplateMustBeLessThanOrEqualToOperand", value); }
        }
        [Localizable(true)]
        [DefaultValue("\"{TargetPropertyName}\" must not be equal to \"{RightOperand}\".")]
        [Category("Format")]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken. In effect if the RuleValueComparisonProperties.OperatorType is set to ValueComparisonType.NotEquals.")]
        public String MessageTemplateMustNotBeEqualToOperand {
            get { return GetValue<String>("MessageTemplateMustNotBeEqualToOperand"); }
            set { SetValue<String>("MessageTemplateMustNotBeEqualToOperand", value); }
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
