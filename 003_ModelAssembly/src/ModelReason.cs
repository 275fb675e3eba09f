/*
 * Model node for a single reason, with one value: a Caption string registered with no default.
 * Create builds the node, and InitializeNodeInfo registers Caption for the GetValue and SetValue
 * accessors.
 */
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;

public class ModelReason : ModelNode, IModelReason {
    // Methods
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelReason(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // The third argument is true, matching the Localizable(true) attribute on the Caption
        // property below.
        nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
    }
    public ModelReason(ModelNodeInfo nodeInfo, string nodeId)
        : base(nodeInfo, nodeId) {
    }
    [System.ComponentModel.DescriptionAttribute("Specifies the hint for the Actions disabled by the current reason.")]
    [System.ComponentModel.LocalizableAttribute(true)]
    public string Caption {
        get { return GetValue<string>("Caption"); }
        set { SetValue("Caption", value); }
    }
}
