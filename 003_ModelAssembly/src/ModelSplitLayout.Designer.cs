using System;
using System.Collections.Generic;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Layout;
using System.ComponentModel;
using DevExpress.ExpressApp.Utils;
using DevExpress.Persistent.Base;
using DevExpress.ExpressApp.Win;
using DevExpress.Data.PivotGrid;

public class ModelSplitLayout : ModelNode, IModelSplitLayout, IModelNode {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelSplitLayout(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("Direction", typeof(FlowDirection), false, false, "", "");
        nodeInfo.AddDefaultValue("Direction", FlowDirection.Horizontal);
        nodeInfo.AddValueInfo("SplitterPosition", typeof(Int32), false, false, "", "");
        nodeInfo.AddDefaultValue("SplitterPosition", new ModelValueDefaultCalculator(GetSplitterPositionDefaultValue), null);
        nodeInfo.AddValueInfo("RelativePosition", typeof(Single), false, false, "", "");
        nodeInfo.AddDefaultValue("RelativePosition", new ModelValueDefaultCalculator(GetRelativePositionDefaultValue), null);
    }
    public static object GetSplitterPositionDefaultValue(ModelNode node) {return ((ModelSplitLayout)node).GetSplitterPositionDefaultValue();}
    private object GetSplitterPositionDefaultValue() {
        return ModelSplitLayoutLogic.Get_SplitterPosition((DevExpress.ExpressApp.Model.IModelSplitLayout)this);
    }
    public static object GetRelativePositionDefaultValue(ModelNode node) {return ((ModelSplitLayout)node).GetRelativePositionDefaultValue();}
    private object GetRelativePositionDefaultValue() {
        return ModelSplitLayoutLogic.Get_RelativePosition((DevExpress.ExpressApp.Model.IModelSplitLayout)this);
    }

    public ModelSplitLayout(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }

    /// <summary>Specifies the Detail View location, in relation to the current List View.
    /// </summary>
    [Description("Specifies the Detail View location, in relation to the current List View.")]
    [Category("Behavior")]
    [DefaultValue(FlowDirection.Horizontal)]
    public FlowDirection Direction { 
        get { return GetValue<FlowDirection>("Direction"); }
        set { SetValue<FlowDirection>("Direction", value); }
    }
    /// <summary>Specifies the distance between a splitter and the current List View or Detail View’s left (top) border.
    /// </summary>
    [Description("Specifies the distance between a splitter and the current List View or Detail View’s left (top) border.")]
    [DefaultValue(150)]
    [Category("Layout")]
    public Int32 SplitterPosition { 
        get { return GetValue<Int32>("SplitterPosition"); }
        set { SetValue<Int32>("SplitterPosition", value); }
    }
    [Description("")]
    [DefaultValue(-1)]
    [Category("Layout")]
    public Single RelativePosition { 
        get { return GetValue<Single>("RelativePosition"); }
        set { SetValue<Single>("RelativePosition", value); }
    }
}
