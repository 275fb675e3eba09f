/*
 * Model node holding the application-wide default texts for two messages shared by rules: the one
 * shown when a rule is skipped because a target property is empty, and the one shown when the
 * target object does not meet the rule's target criteria. Both are registered with constant
 * defaults containing the {Id} placeholder. Rule nodes and the collection-property templates read
 * these values when their own templates are unset.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Validation;
using DevExpress.Persistent.Validation;

namespace CIS_Matura_Projekat_2.Module.Rule
{
    /// <summary>
    /// Registered as the RuleBase child of ModelValidationDefaultErrorMessageTemplates, which is
    /// where the other default calculators look it up.
    /// </summary>
    public class ModelMessageTemplateRuleBase : ModelNode, IModelMessageTemplateRuleBase
    {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
        {
            return new ModelMessageTemplateRuleBase(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
        {
            nodeInfo.AddValueInfo("MessageTemplateSkipNullOrEmptyValues", typeof(string), true, false, "", "");
            // A literal default rather than a calculator, so this node ends the default chain: an
            // unset rule template resolves here.
            nodeInfo.AddDefaultValue("MessageTemplateSkipNullOrEmptyValues", "The \"{Id}\" rule was not checked because one of the target properties is empty.");
            nodeInfo.AddValueInfo("MessageTemplateTargetDoesNotSatisfyTargetCriteria", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("MessageTemplateTargetDoesNotSatisfyTargetCriteria", "The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.");
        }
        /// <summary>
        /// Adds no values beyond the registrations in InitializeNodeInfo.
        /// </summary>
        public ModelMessageTemplateRuleBase(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because one of the target properties is empty.")]
        [Category("Format")]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the target properties are not specified.")]
        public string MessageTemplateSkipNullOrEmptyValues
        {
            // Returns the edited template if set, otherwise the literal above; rule nodes see
            // either one through their calculators.
            get { return GetValue<string>("MessageTemplateSkipNullOrEmptyValues"); }
            set { SetValue<string>("MessageTemplateSkipNullOrEmptyValues", value); }
        }

        [Localizable(true)]
        [DefaultValue("The \"{Id}\" rule was not checked because the target object does not satisfy rule's target criteria.")]
        [Category("Format")]
        [Description("Specifies the template for the message displayed when the Validation Rule was not checked because the criteria specified by the RuleBaseProperties.TargetCriteria property is not satisfied by the validated object.")]
        public string MessageTemplateTargetDoesNotSatisfyTargetCriteria
        {
            get { return GetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria"); }
            set { SetValue<string>("MessageTemplateTargetDoesNotSatisfyTargetCriteria", value); }
        }
    }
}
