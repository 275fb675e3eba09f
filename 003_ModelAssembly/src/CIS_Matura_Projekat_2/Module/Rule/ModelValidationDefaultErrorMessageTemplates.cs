/*
 * Model node grouping the default error-message templates for validation rules. InitializeNodeInfo
 * registers sixteen child nodes, one per rule kind, each declared against the extender interface.
 * The sixteen read-only properties look those children up by the same names through the ModelNode
 * indexer. The RuleBase child is the one the rule and collection-property nodes reach through the
 * model root to compute their unset message templates. This node holds no values of its own, only
 * children.
 */
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.Persistent.Validation;
using DataAccessLayer.BririTix.BusinessObjects.DataModel.Validation;
using DevExpress.ExpressApp.Validation.BusinessObjects;

namespace CIS_Matura_Projekat_2.Module.Rule
{
    /// <summary>
    /// Implements both the standard templates interface and the extender. The default calculators
    /// elsewhere cast to the extender to reach RuleBase.
    /// </summary>
    public class ModelValidationDefaultErrorMessageTemplates : ModelNode, IModelValidationDefaultErrorMessageTemplates, IModelValidationDefaultErrorMessageTemplatesExtender
    {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
        {
            return new ModelValidationDefaultErrorMessageTemplates(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
        {
            // Each child is registered with a name that must match the indexer key used by its
            // property below, or the lookup finds no child.
            nodeInfo.AddChildInfo("RuleBase", typeof(ModelMessageTemplateRuleBase), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleCollectionProperty", typeof(ModelMessageTemplateRuleCollectionProperty), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleRequiredField", typeof(ModelMessageTemplateRuleRequiredField), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleFromBoolProperty", typeof(ModelMessageTemplateRuleFromBoolProperty), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleRange", typeof(ModelMessageTemplateRuleRange), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleValueComparison", typeof(ModelMessageTemplateRuleValueComparison), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleStringComparison", typeof(ModelMessageTemplateRuleStringComparison), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleRegularExpression", typeof(ModelMessageTemplateRuleRegularExpression), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleCriteria", typeof(ModelMessageTemplateRuleCriteria), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleSearchObject", typeof(ModelMessageTemplateRuleSearchObject), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleObjectExists", typeof(ModelMessageTemplateRuleObjectExists), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleUniqueValue", typeof(ModelMessageTemplateRuleUniqueValue), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleIsReferenced", typeof(ModelMessageTemplateRuleIsReferenced), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleCombinationOfPropertiesIsUnique", typeof(ModelMessageTemplateRuleCombinationOfPropertiesIsUnique), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleNavigationPermission", typeof(ModelMessageTemplateRuleNavigationPermission), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
            nodeInfo.AddChildInfo("RuleUserNameFormatIsCorrect", typeof(ModelMessageTemplateRuleUserNameFormatIsCorrect), typeof(IModelValidationDefaultErrorMessageTemplatesExtender), true);
        }
        /// <summary>
        /// Adds no state; the children come from the registrations in InitializeNodeInfo.
        /// </summary>
        public ModelValidationDefaultErrorMessageTemplates(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }

        /// <summary>
        /// Looks up the child named "RuleBase", registered as ModelMessageTemplateRuleBase. The
        /// cast throws InvalidCastException if the node found does not implement the interface.
        /// </summary>
        public IModelMessageTemplateRuleBase RuleBase
        {
            get { return (IModelMessageTemplateRuleBase)this["RuleBase"]; }
        }

        /// <summary>
        /// Returns the RuleCollectionProperty child, registered as
        /// ModelMessageTemplateRuleCollectionProperty.
        /// </summary>
        public IModelMessageTemplateRuleCollectionProperty RuleCollectionProperty
        {
            get { return (IModelMessageTemplateRuleCollectionProperty)this["RuleCollectionProperty"]; }
        }

        /// <summary>
        /// Each getter from here on follows the same pattern: an indexer lookup by the name
        /// registered in InitializeNodeInfo, then a cast to that rule kind's template interface.
        /// </summary>
        public IModelMessageTemplateRuleRequiredField RuleRequiredField
        {
            get { return (IModelMessageTemplateRuleRequiredField)this["RuleRequiredField"]; }
        }

        public IModelMessageTemplateRuleFromBoolProperty RuleFromBoolProperty
        {
            get { return (IModelMessageTemplateRuleFromBoolProperty)this["RuleFromBoolProperty"]; }
        }

        public IModelMessageTemplateRuleRange RuleRange
        {
            get { return (IModelMessageTemplateRuleRange)this["RuleRange"]; }
        }

        public IModelMessageTemplateRuleValueComparison RuleValueComparison
        {
            get { return (IModelMessageTemplateRuleValueComparison)this["RuleValueComparison"]; }
        }

        public IModelMessageTemplateRuleStringComparison RuleStringComparison
        {
            get { return (IModelMessageTemplateRuleStringComparison)this["RuleStringComparison"]; }
        }

        public IModelMessageTemplateRuleRegularExpression RuleRegularExpression
        {
            get { return (IModelMessageTemplateRuleRegularExpression)this["RuleRegularExpression"]; }
        }

        /// <summary>
        /// Uses the "RuleCriteria" key registered with ModelMessageTemplateRuleCriteria.
        /// </summary>
        public IModelMessageTemplateRuleCriteria RuleCriteria
        {
            get { return (IModelMessageTemplateRuleCriteria)this["RuleCriteria"]; }
        }

        public IModelMessageTemplateRuleSearchObject RuleSearchObject
        {
            get { return (IModelMessageTemplateRuleSearchObject)this["RuleSearchObject"]; }
        }

        public IModelMessageTemplateRuleObjectExists RuleObjectExists
        {
            get { return (IModelMessageTemplateRuleObjectExists)this["RuleObjectExists"]; }
        }

        public IModelMessageTemplateRuleUniqueValue RuleUniqueValue
        {
            get { return (IModelMessageTemplateRuleUniqueValue)this["RuleUniqueValue"]; }
        }

        public IModelMessageTemplateRuleIsReferenced RuleIsReferenced
        {
            get { return (IModelMessageTemplateRuleIsReferenced)this["RuleIsReferenced"]; }
        }

        public IModelMessageTemplateRuleCombinationOfPropertiesIsUnique RuleCombinationOfPropertiesIsUnique
        {
            get { return (IModelMessageTemplateRuleCombinationOfPropertiesIsUnique)this["RuleCombinationOfPropertiesIsUnique"]; }
        }

        public IModelMessageTemplateRuleNavigationPermission RuleNavigationPermission
        {
            get { return (IModelMessageTemplateRuleNavigationPermission)this["RuleNavigationPermission"]; }
        }

        /// <summary>
        /// Last of the sixteen children; the key matches the final AddChildInfo entry.
        /// </summary>
        public IModelMessageTemplateRuleUserNameFormatIsCorrect RuleUserNameFormatIsCorrect
        {
            get { return (IModelMessageTemplateRuleUserNameFormatIsCorrect)this["RuleUserNameFormatIsCorrect"]; }
        }
    }
}
