using System;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.DC;
using DevExpress.Xpo.DB;
using DevExpress.Xpo;
using System.ComponentModel;
using DevExpress.ExpressApp.Utils;

public class ModelSortProperty : ModelNode, IModelSortProperty, IModelNode {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelSortProperty(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("PropertyName", typeof(String), false, false, "", "");
        nodeInfo.AddValueInfo("Direction", typeof(SortingDirection), false, false, "", "");
    }

    public ModelSortProperty(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }

    /// <summary>Specifies the name of the property to sort against.
    /// </summary>
    [Description("Specifies the name of the property to sort against.")]
    [Category("Data")]
    public String PropertyName { 
        get { return GetValue<String>("PropertyName"); }
        set { SetValue<String>("PropertyName", value); }
    }
    /// <summary>Specifies the property’s sort order.
    /// </summary>
    [Description("Specifies the property’s sort order.")]
    [Category("Behavior")]
    public SortingDirection Direction { 
        get { return GetValue<SortingDirection>("Direction"); }
        set { SetValue<SortingDirection>("Direction", value); }
    }
}
