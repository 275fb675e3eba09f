/*
 * Model node for one validation context, holding a localizable Caption and an
 * AllowInplaceValidation flag that defaults to false; values are stored by key in the ModelNode
 * base.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Validation;

namespace CIS_Matura_Projekat_2.Module.Rule
{
    /// <summary>
    /// Created as each list element of ModelValidationContexts.
    /// </summary>
    public class ModelValidationContext : ModelNode, IModelValidationContext
    {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
        {
            return new ModelValidationContext(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
        {
            // Caption is registered as localizable and has no default value.
            nodeInfo.AddValueInfo("Caption", typeof(String), true, false, "", "");
            nodeInfo.AddValueInfo("AllowInplaceValidation", typeof(bool), false, false, "", "");
            // Matches the [DefaultValue(false)] attribute on the property below.
            nodeInfo.AddDefaultValue("AllowInplaceValidation", false);
        }
        public ModelValidationContext(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }

        [Description("Specifies a caption for the current Context.")]
        [Localizable(true)]
        public string Caption
        {
            get { return GetValue<String>("Caption"); }
            set { SetValue<String>("Caption", value); }
        }

        [Description("Specifies whether or not in-place validation is allowed for the current context.")]
        [DefaultValue(false)]
        public bool AllowInplaceValidation
        {
            get { return GetValue<bool>("AllowInplaceValidation"); }
            set { SetValue<bool>("AllowInplaceValidation", value); }
        }
    }
}
