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

public class ModelListViewSplitLayout : ModelNode, IModelListViewSplitLayout, IModelSplitLayout, IModelNode {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelListViewSplitLayout(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("ViewsOrder", typeof(ViewsOrder), false, false, "", "");
        nodeInfo.AddDefaultValue("ViewsOrder", ViewsOrder.ListViewFirst);
        nodeInfo.AddValueInfo("Direction", typeof(FlowDirection), false, false, "", "");
        nodeInfo.AddDefaultValue("Direction", FlowDirection.Horizontal);
        nodeInfo.AddValueInfo("SplitterPosition", typeof(Int32), false, false, "", "");
        nodeInfo.AddDefaultValue("SplitterPosition", new ModelValueDefaultCalculator(GetSplitterPositionDefaultValue), null);
        nodeInfo.AddValueInfo("RelativePosition", typeof(Single), false, false, "", "");
        nodeInfo.AddDefaultValue("RelativePosition", new ModelValueDefaultCalculator(GetRelativePositionDefaultValue), null);
    }
    public static object GetSplitterPositionDefaultValue(ModelNode node) {return ((ModelListViewSplitLayout)node).GetSplitterPositionDefaultValue();}
    private object GetSplitterPositionDefaultValue() {
        return ModelSplitLayoutLogic.Get_SplitterPosition((DevExpress.ExpressApp.Model.IModelSplitLayout)this);
    }
    public static object GetRelativePositionDefaultValue(ModelNode node) {return ((ModelListViewSplitLayout)node).GetRelativePositionDefaultValue();}
    private object GetRelativePositionDefaultValue() {
        return ModelSplitLayoutLogic.Get_RelativePosition((DevExpress.ExpressApp.Model.IModelSplitLayout)this);
    }

    public ModelListViewSplitLayout(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }

    /// <summary>Specifies the display order of the List View and its Detail View.
    /// </summary>
    [Description("Specifies the display order of the List View and its Detail View.")]
    [Category("Behavior")]
    [DefaultValue(ViewsOrder.ListViewFirst)]
    public ViewsOrder ViewsOrder { 
        get { return GetValue<ViewsOrder>("ViewsOrder"); }
        set { SetValue<ViewsOrder>("ViewsOrder", value); }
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
