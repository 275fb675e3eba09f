namespace ProcedureTheState.Module.Win {
    using System;
    using System.ComponentModel;
    using DevExpress.Drawing;
    using DevExpress.ExpressApp;
    using DevExpress.ExpressApp.Actions;
    using DevExpress.ExpressApp.Chart.Win;
    using DevExpress.ExpressApp.Chart;
    using DevExpress.ExpressApp.Chart.Actions;
    using DevExpress.ExpressApp.CloneObject;
    using DevExpress.ExpressApp.CloneObject.Win;
    using DevExpress.ExpressApp.ConditionalAppearance;
    using DevExpress.ExpressApp.ConditionalAppearance.Actions;
    using DevExpress.ExpressApp.Dashboards;
    using DevExpress.ExpressApp.Kpi;
    using DevExpress.ExpressApp.FileAttachment.Win;
    using DevExpress.ExpressApp.FileAttachment.Web;
    using DevExpress.ExpressApp.Model;
    using DevExpress.ExpressApp.Model.Core;
    using DevExpress.ExpressApp.Model.NodeGenerators;
    using DevExpress.ExpressApp.Notifications;
    using DevExpress.ExpressApp.Office;
    using DevExpress.ExpressApp.Office.Win;
    using DevExpress.ExpressApp.Office.Web;
    using DevExpress.ExpressApp.PivotChart;
    using DevExpress.ExpressApp.PivotChart.Win;
    using DevExpress.ExpressApp.PivotGrid;
    using DevExpress.ExpressApp.PivotGrid.Win;
    using DevExpress.ExpressApp.Printing;
    using DevExpress.ExpressApp.ReportsV2;
    using DevExpress.ExpressApp.ReportsV2.Win;
    using DevExpress.ExpressApp.Scheduler;
    using DevExpress.ExpressApp.Scheduler.Win;
    using DevExpress.ExpressApp.Security;
    using DevExpress.ExpressApp.Security.AuthenticationProvider;
    using DevExpress.ExpressApp.Security.Strategy;
    using DevExpress.ExpressApp.Sitemap;
    using DevExpress.ExpressApp.Sitemap.Diagram;
    using DevExpress.ExpressApp.SystemModule;
    using DevExpress.ExpressApp.Templates;
    using DevExpress.ExpressApp.TreeListEditors.Win;
    using DevExpress.ExpressApp.TreeListEditors.Web;
    using DevExpress.ExpressApp.Validation;
    using DevExpress.ExpressApp.Layout;
    using DevExpress.ExpressApp.Win;
    using DevExpress.ExpressApp.Win.ApplicationBuilder;
    using DevExpress.ExpressApp.Win.Templates;
    using DevExpress.ExpressApp.Win.Templates.Bars;
    using DevExpress.ExpressApp.Win.Templates.ActionContainers;
    using DevExpress.ExpressApp.Win.Templates.Controls;
    using DevExpress.Persistent.Validation;

    public class ModelRuleCombinationOfPropertiesIsUnique : DevExpress.ExpressApp.Model.Core.ModelNode, 
            IModelRuleCombinationOfPropertiesIsUnique {
        
        /// <summary>
        /// Called by reflection to register a creator for the specific Model&lt;Name&gt;Node type. 
        /// </summary>
        /// <param name="nodeInfo">Model&lt;Name&gt;Node info that stores information about a new node and its parent node.</param>
        /// <param name="nodeId">Id of the node that specifies a concrete object of a node type that has multiple objects.</param>
        /// <returns>A Model&lt;Name&gt;Node node.</returns>
        public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelRuleCombinationOfPropertiesIsUnique(nodeInfo, nodeId);
        }
        
        /// <summary>
        /// Called by reflection to create and register going to a model.
        /// </summary>
        /// <param name="nodeInfo">Model&lt;Name&gt;Node info that stores information about a new node and its parent node.</param>
        public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
            nodeInfo.AddValueInfo("TargetProperties", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("MessageTemplateCombinationOfPropertiesMustBeUnique", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateCombinationOfPropertiesMustBeUnique", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateCombinationOfPropertiesMustBeUniqueDefaultValue), ((string)(null)));
            nodeInfo.AddValueInfo("FoundObjectMessagesSeparator", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("FoundObjectMessagesSeparator", (object)(", "));
            nodeInfo.AddValueInfo("FoundObjectMessageFormat", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("FoundObjectMessageFormat", (object)("{0}"));
            nodeInfo.AddValueInfo("CriteriaEvaluationBehavior", typeof(DevExpress.Persistent.Validation.CriteriaEvaluationBehavior), false, false, "", "");
            nodeInfo.AddDefaultValue("CriteriaEvaluationBehavior", (object)(DevExpress.Persistent.Validation.CriteriaEvaluationBehavior.InTransaction));
            nodeInfo.AddValueInfo("IncludeCurrentObject", typeof(bool), false, false, "", "");
            nodeInfo.AddValueInfo("MessageTemplateFoundObjects", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateFoundObjects", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateFoundObjectsDefaultValue), ((string)(null)));
            nodeInfo.AddValueInfo("TargetCollectionOwnerType", typeof(System.Type), false, false, "", "DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("TargetCollectionPropertyName", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue), ((string)(null)));
            nodeInfo.AddValueInfo("MessageTemplateCollectionValidationMessageSuffix", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateCollectionValidationMessageSuffix", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateCollectionValidationMessageSuffixDefaultValue), ((string)(null)));
            nodeInfo.AddValueInfo("Name", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("Name", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetNameDefaultValue), ((string)(null)));
            nodeInfo.AddValueInfo("CustomMessageTemplate", typeof(string), true, false, "", "");
            nodeInfo.AddValueInfo("TargetType", typeof(System.Type), false, false, "", "DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("ResultType", typeof(DevExpress.Persistent.Validation.ValidationResultType), false, false, "", "");
            nodeInfo.AddDefaultValue("ResultType", (object)(DevExpress.Persistent.Validation.ValidationResultType.Error));
            nodeInfo.AddValueInfo("TargetContextIDs", typeof(string), false, false, "", "DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent.Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddValueInfo("InvertResult", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("InvertResult", (object)(false));
            nodeInfo.AddValueInfo("SkipNullOrEmptyValues", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("SkipNullOrEmptyValues", (object)(true));
            nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateSkipNullOrEmptyValuesDefaultValue), ((string)(null)));
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue), ((string)(null)));
            nodeInfo.AddValueInfo("TargetCriteria", typeof(string), false, false, "", "");
        }
        
        public static object GetMessageTemplateCombinationOfPropertiesMustBeUniqueDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleCombinationOfPropertiesIsUnique)(node)).GetMessageTemplateCombinationOfPropertiesMustBeUniqueDefaultValue();
        }
        
        private object GetMessageTemplateCombinationOfPropertiesMustBeUniqueDefaultValue() {
            return ((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(this.Root)).Validation.ErrorMessageTemplates)).RuleCombinationOfPropertiesIsUnique.MessageTemplateCombinationOfPropertiesMustBeUnique;
        }
        
        public static object GetMessageTemplateFoundObjectsDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleCombinationOfPropertiesIsUnique)(node)).GetMessageTemplateFoundObjectsDefaultValue();
        }
        
        private object GetMessageTemplateFoundObjectsDefaultValue() {
            return ((IModelMessageTemplateRuleSearchObject)(((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(this.Root)).Validation.ErrorMessageTemplates)).RuleCombinationOfPropertiesIsUnique)).MessageTemplateFoundObjects;
        }
        
        public static object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleCombinationOfPropertiesIsUnique)(node)).GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue();
        }
        
        private object GetMessageTemplateTargetDoesNotSatisfyCollectionCriteriaDefaultValue() {
            return ((IModelMessageTemplateRuleCollectionProperty)(((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(this.Root)).Validation.ErrorMessageTemplates)).RuleCombinationOfPropertiesIsUnique)).MessageTemplateTargetDoesNotSatisfyCollectionCriteria;
        }
        
        public static object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleCombinationOfPropertiesIsUnique)(node)).GetMessageTemplateCollectionValidationMessageSuffixDefaultValue();
        }
        
        private object GetMessageTemplateCollectionValidationMessageSuffixDefaultValue() {
            return ((IModelMessageTemplateRuleCollectionProperty)(((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(this.Root)).Validation.ErrorMessageTemplates)).RuleCombinationOfPropertiesIsUnique)).MessageTemplateCollectionValidationMessageSuffix;
        }
        
        public static object GetNameDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleCombinationOfPropertiesIsUnique)(node)).GetNameDefaultValue();
        }
        
        private object GetNameDefaultValue() {
            return DevExpress.ExpressApp.Validation.RuleBasePropertiesLogic.Get_Name(((IRuleBaseProperties)(this)));
        }
        
        public static object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleCombinationOfPropertiesIsUnique)(node)).GetMessageTemplateSkipNullOrEmptyValuesDefaultValue();
        }
        
        private object GetMessageTemplateSkipNullOrEmptyValuesDefaultValue() {
            return ((IModelMessageTemplateRuleBase)(((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(this.Root)).Validation.ErrorMessageTemplates)).RuleCombinationOfPropertiesIsUnique)).MessageTemplateSkipNullOrEmptyValues;
        }
        
        public static object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
            return ((ModelRuleCombinationOfPropertiesIsUnique)(node)).GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue();
        }
        
        private object GetMessageTemplateTargetDoesNotSatisfyTargetCriteriaDefaultValue() {
            return ((IModelMessageTemplateRuleBase)(((IModelValidationDefaultErrorMessageTemplatesExtender)(((IModelApplicationValidation)(this.Root)).Validation.ErrorMessageTemplates)).RuleCombinationOfPropertiesIsUnique)).MessageTemplateTargetDoesNotSatisfyTargetCriteria;
        }
        
        /// <summary>
        /// Called by reflection during the ModelRuleCombinationOfPropertiesIsUnique node creation. It initializes the 
        /// node's attributes and specifies a specific node type. 
        /// </summary>
        /// <param name="nodeInfo">Model&lt;Name&gt;Node info that stores information about the created node and its parent node.</param>
        /// <param name="nodeId">Id of a node.</param>
        public ModelRuleCombinationOfPropertiesIsUnique(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : 
                base(nodeInfo, nodeId) {
        }
        
        [Category("Data")]
        [Description("Specifies the properties which must satisfy the current Validation Rule.")]
        public string TargetProperties {
            get {
                return this.GetValue<string>("TargetProperties");
            }
            set {
                this.SetValue("TargetProperties", value);
            }
        }
        
        [Category("Format")]
        [DefaultValue("Combination of the following properties must be unique: {FormattedTargetProperties}.")]
        [Localizable(true)]
        [Description("Specifies the text that will be displayed in the Validation Error window when the Validation Rule is broken.")]
        public string MessageTemplateCombinationOfPropertiesMustBeUnique {
            get {
                return this.GetValue<string>("MessageTemplateCombinationOfPropertiesMustBeUnique");
            }
            set {
                this.SetValue("MessageTemplateCombinationOfPropertiesMustBeUnique", value);
            }
        }
        
        [Category("Format")]
        [DefaultValue(", ")]
        [Localizable(true)]
        [Description("Specifies the character used to separate objects in the list of found objects (see RuleSearchObjectPr" +
            "operties.FoundObjectMessageFormat).")]
        public string FoundObjectMessagesSeparator {
            get {
                return this.GetValue<string>("FoundObjectMessagesSeparator");
            }
            set {
                this.SetValue("FoundObjectMessagesSeparator", value);
            }
        }
        
        [Category("Format")]
        [DefaultValue("{0}")]
        [Localizable(true)]
        [Description("Specifies the format for the list of found objects.")]
        public string FoundObjectMessageFormat {
            get {
                return this.GetValue<string>("FoundObjectMessageFormat");
            }
            set {
                this.SetValue("FoundObjectMessageFormat", value);
            }
        }
        
        [Category("Behavior")]
        [DefaultValue(DevExpress.Persistent.Validation.CriteriaEvaluationBehavior.InTransaction)]
        [Description("Specifies whether to look for objects that are currently retrieved from the database, in additio" +
            "n to the objects in the database itself.")]
        public DevExpress.Persistent.Validation.CriteriaEvaluationBehavior CriteriaEvaluationBehavior {
            get {
                return this.GetValue<DevExpress.Persistent.Validation.CriteriaEvaluationBehavior>("CriteriaEvaluationBehavior");
            }
            set {
                this.SetValue("CriteriaEvaluationBehavior", value);
            }
        }
        
        [Category("Behavior")]
        [Description("Specifies whether to check the current business object by the Validation Rule.")]
        public bool IncludeCurrentObject {
            get {
                return this.GetValue<bool>("IncludeCurrentObject");
            }
            set {
                this.SetValue("IncludeCurrentObject", value);
            }
        }
        
        [Category("Format")]
        [DefaultValue("The following objects are found: ")]
        [Localizable(true)]
        [Description("Specifies the text that is displayed before the list of found objects (see RuleSearchObjectPropert" +
            "ies.FoundObjectMessageFormat).")]
        public string MessageTemplateFoundObjects {
            get {
                return this.GetValue<string>("MessageTemplateFoundObjects");
            }
            set {
                this.SetValue("MessageTemplateFoundObjects", value);
            }
        }
        
        [Category("Data")]
        [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverter, DevExpress.ExpressApp.v24.2, Version=2" +
            "4.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Description("If the Validation Rule is applied to a collection property, specifies the type in which the col" +
            "lection property is declared.")]
        public Type TargetCollectionOwnerType {
            get {
                return this.GetValue<Type>("TargetCollectionOwnerType");
            }
            set {
                this.SetValue("TargetCollectionOwnerType", value);
            }
        }
        
        [Category("Data")]
        [Description("Specifies the collection property for which the current Validation Rule will be checked.")]
        public string TargetCollectionPropertyName {
            get {
                return this.GetValue<string>("TargetCollectionPropertyName");
            }
            set {
                RuleCollectionPropertyPropertiesLogic.BeforeSet_TargetCollectionPropertyName(this, value);
                this.SetValue("TargetCollectionPropertyName", value);
            }
        }
        
        [Category("Format")]
        [DefaultValue("The \"{Id}\" rule was not checked because the target is not an element of the \"{TargetCollectionOw" +
            "nerType}.{TargetCollectionPropertyName}\" collection.")]
        [Localizable(true)]
        [Description("Specifies the message displayed when the Validation Rule was not checked because a validated obj" +
            "ect is not an element of the target collection.")]
        public string MessageTemplateTargetDoesNotSatisfyCollectionCriteria {
            get {
                return this.GetValue<string>("MessageTemplateTargetDoesNotSatisfyCollectionCriteria");
            }
            set {
                this.SetValue("MessageTemplateTargetDoesNotSatisfyCollectionCriteria", value);
            }
        }
        
        [Category("Format")]
        [DefaultValue("(For the \"{TargetCollectionOwnerType}.{TargetCollectionPropertyName}\" collection elements).")]
        [Localizable(true)]
        [Description("Specifies the additional text that will be displayed in the Validation Error window when the Val" +
            "idation Rule applied to a collection property is broken.")]
        public string MessageTemplateCollectionValidationMessageSuffix {
            get {
                return this.GetValue<string>("MessageTemplateCollectionValidationMessageSuffix");
            }
            set {
                this.SetValue("MessageTemplateCollectionValidationMessageSuffix", value);
            }
        }
        
        [Description("Specifies the name of the Validation Rule.")]
        [Localizable(true)]
        public string Name {
            get {
                return this.GetValue<string>("Name");
            }
            set {
                this.SetValue("Name", value);
            }
        }
        
        [Category("Format")]
        [Localizable(true)]
        [Description("Specifies custom informational text displayed in a validation error message for a broken Valida" +
            "tion Rule instead of the default message templates specified in the MessageTempl" +
            "ate… properties.")]
        public string CustomMessageTemplate {
            get {
                return this.GetValue<string>("CustomMessageTemplate");
            }
            set {
                this.SetValue("CustomMessageTemplate", value);
            }
        }
        
        [Category("Data")]
        [RefreshProperties(RefreshProperties.All)]
        [TypeConverter("DevExpress.Persistent.Validation.RuleBasePropertiesTargetTypeConverter, DevExpress.Persistent" +
            ".Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Description("Specifies the type of the object for which the Validation Rule will be checked.")]
        public Type TargetType {
            get {
                return this.GetValue<Type>("TargetType");
            }
            set {
                DevExpress.ExpressApp.Validation.RuleBasePropertiesLogic.BeforeSet_TargetType(this, value);
                this.SetValue("TargetType", value);
            }
        }
        
        [Category("Behavior")]
        [DefaultValue(DevExpress.Persistent.Validation.ValidationResultType.Error)]
        public DevExpress.Persistent.Validation.ValidationResultType ResultType {
            get {
                return this.GetValue<DevExpress.Persistent.Validation.ValidationResultType>("ResultType");
            }
            set {
                this.SetValue("ResultType", value);
            }
        }
        
        [Category("Behavior")]
        [TypeConverter("DevExpress.Persistent.Validation.DefaultValidationContextsConverter, DevExpress.Persistent" +
            ".Base.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [Description("Specifies the Contexts for checking the current Validation Rule.")]
        public string TargetContextIDs {
            get {
                return this.GetValue<string>("TargetContextIDs");
            }
            set {
                this.SetValue("TargetContextIDs", value);
            }
        }
        
        [Category("Behavior")]
        [DefaultValue(false)]
        [Description("Specifies whether the Validation Rule is applied directly.")]
        public bool InvertResult {
            get {
                return this.GetValue<bool>("InvertResult");
            }
            set {
                this.SetValue("InvertResult", value);
            }
        }
        
        [Category("Behavior")]
        [DefaultValue(true)]
        [Description("Specifies whether the Validation Rule is checked for the properties that are set to null (Nothi" +
            "ng in VB), an empty string (for string type properties) or a minimal date (for D" +
            "ateTime type properties).")]
        public bool SkipNullOrEmptyValues {
            get {
                return this.GetValue<bool>("SkipNullOrEmptyValues");
            }
            set {
                this.SetValue("SkipNullOrEmptyValues", value);
            }
        }
        
        [Category("Format")]
        [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
        [Localizable(true)]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked becaus" +
            "e the target properties are not specified.")]
        public string MessageTemplateSkipNullOrEmptyValues {
            get {
                return this.GetValue<string>("MessageTemplateSkipNullOrEmptyValues");
            }
            set {
                this.SetValue("MessageTemplateSkipNullOrEmptyValues", value);
            }
        }
        
        [Category("Format")]
        [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule\'s target cri" +
            "teria.")]
        [Localizable(true)]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked becaus" +
            "e the criteria specified by the RuleBaseProperties.TargetCriteria property is " +
            "not satisfied by the validated object.")]
        public string MessageTemplateTargetDoesNotSatisfyTargetCriteria {
            get {
                return this.GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria");
            }
            set {
                this.SetValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value);
            }
        }
        
        [Category("Behavior")]
        [Description("Specifies the criteria that must be satisfied by the validated object to allow checking the Val" +
            "idation Rule.")]
        [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win." +
            "v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b0" +
            "3f5f7f11d50a3a")]
        public string TargetCriteria {
            get {
                return this.GetValue<string>("TargetCriteria");
            }
            set {
                this.SetValue("TargetCriteria", value);
            }
        }
    }
}
