/// <summary>
/// Stores the layout settings of a splitter element in the application model: size constraints,
/// minimum and maximum size, relative size and content alignment. InitializeNodeInfo registers
/// these six values by name and type. Unlike ModelLayoutViewItem, it adds no calculators; its only
/// defaults are fixed NotSet values for the two alignment values. Properties read and write through
/// GetValue and SetValue, with string keys that must match the registered names.
/// </summary>
public class ModelSplitter : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.Win.SystemModule.IModelSplitter, DevExpress.ExpressApp.Model.IModelSplitterBase, DevExpress.ExpressApp.Model.IModelLayoutItem, DevExpress.ExpressApp.Model.IModelViewLayoutElement, DevExpress.ExpressApp.Model.IModelNode, DevExpress.ExpressApp.Model.ISupportControlAlignment
{
    /// <summary>
    /// Creates a bare node for the given node info and id; no value is set here.
    /// </summary>
    public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelSplitter(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo)
    {
        // The four size values are registered with the same arguments as in ModelLayoutViewItem
        // and get no default here.
        nodeInfo.AddValueInfo(nameof(SizeConstraintsType), typeof(DevExpress.ExpressApp.Layout.XafSizeConstraintsType), false, false, "", "");
        nodeInfo.AddValueInfo(nameof(MinSize), typeof(System.Drawing.Size), false, false, "", "");
        nodeInfo.AddValueInfo(nameof(MaxSize), typeof(System.Drawing.Size), false, false, "", "");
        nodeInfo.AddValueInfo(nameof(RelativeSize), typeof(double), false, false, "", "");
        nodeInfo.AddValueInfo(nameof(HorizontalAlign), typeof(DevExpress.ExpressApp.Editors.StaticHorizontalAlign), false, false, "", "");
        // The enum is cast to object and passed as a fixed value, so this default does not depend
        // on the node. It agrees with the DefaultValueAttribute NotSet on HorizontalAlign.
        nodeInfo.AddDefaultValue(nameof(HorizontalAlign), (object)DevExpress.ExpressApp.Editors.StaticHorizontalAlign.NotSet);
        nodeInfo.AddValueInfo(nameof(VerticalAlign), typeof(DevExpress.ExpressApp.Editors.StaticVerticalAlign), false, false, "", "");
        // VerticalAlign gets the same kind of fixed NotSet default as HorizontalAlign above.
        nodeInfo.AddDefaultValue(nameof(VerticalAlign), (object)DevExpress.ExpressApp.Editors.StaticVerticalAlign.NotSet);
    }
    /// <summary>
    /// Only passes the node info and id to ModelNode; Create is the static route here.
    /// </summary>
    public ModelSplitter(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [System.ComponentModel.DescriptionAttribute("Specifies the layout item’s size constraints type.")]
    [System.ComponentModel.CategoryAttribute("Layout")]
    public DevExpress.ExpressApp.Layout.XafSizeConstraintsType SizeConstraintsType
    {
        get
        {
            // The key must equal nameof(SizeConstraintsType) as registered; no default is
            // registered for it.
            return base.GetValue<DevExpress.ExpressApp.Layout.XafSizeConstraintsType>("SizeConstraintsType");
        }
        set
        {
            base.SetValue<DevExpress.ExpressApp.Layout.XafSizeConstraintsType>("SizeConstraintsType", value);
        }
    }
    [System.ComponentModel.DescriptionAttribute("Specifies the layout item’s minimum size.")]
    [System.ComponentModel.CategoryAttribute("Layout")]
    public System.Drawing.Size MinSize
    {
        get
        {
            // MinSize and MaxSize are stored independently, and neither setter reads the other.
            return base.GetValue<System.Drawing.Size>("MinSize");
        }
        set
        {
            base.SetValue<System.Drawing.Size>("MinSize", value);
        }
    }
    [System.ComponentModel.DescriptionAttribute("Specifies the layout item’s maximum size.")]
    [System.ComponentModel.CategoryAttribute("Layout")]
    public System.Drawing.Size MaxSize
    {
        get
        {
            return base.GetValue<System.Drawing.Size>("MaxSize");
        }
        set
        {
            base.SetValue<System.Drawing.Size>("MaxSize", value);
        }
    }
    [System.ComponentModel.DescriptionAttribute("Specifies the height (width, in the case of a horizontal direction) of the current layout element referenced to the height (width) of its group, in percentage terms.")]
    [System.ComponentModel.CategoryAttribute("Layout")]
    public double RelativeSize
    {
        get
        {
            // RelativeSize is stored exactly as assigned, with no registered default.
            return base.GetValue<double>("RelativeSize");
        }
        set
        {
            base.SetValue<double>("RelativeSize", value);
        }
    }
    /// <summary>
    /// Here the attribute and the registered default agree, both NotSet, because InitializeNodeInfo
    /// uses a fixed value rather than a calculator.
    /// </summary>
    [System.ComponentModel.DefaultValueAttribute(DevExpress.ExpressApp.Editors.StaticHorizontalAlign.NotSet)]
    [System.ComponentModel.DescriptionAttribute("Specifies the horizontal content position within the layout item.")]
    [System.ComponentModel.CategoryAttribute("Appearance")]
    public DevExpress.ExpressApp.Editors.StaticHorizontalAlign HorizontalAlign
    {
        get
        {
            // An unset value reads as the fixed NotSet default registered in InitializeNodeInfo.
            return base.GetValue<DevExpress.ExpressApp.Editors.StaticHorizontalAlign>("HorizontalAlign");
        }
        set
        {
            base.SetValue<DevExpress.ExpressApp.Editors.StaticHorizontalAlign>("HorizontalAlign", value);
        }
    }
    [System.ComponentModel.DefaultValueAttribute(DevExpress.ExpressApp.Editors.StaticVerticalAlign.NotSet)]
    [System.ComponentModel.DescriptionAttribute("Specifies the vertical content position within the layout item.")]
    [System.ComponentModel.CategoryAttribute("Appearance")]
    public DevExpress.ExpressApp.Editors.StaticVerticalAlign VerticalAlign
    {
        get
        {
            // The key must match nameof(VerticalAlign), whose fixed NotSet default backs an unset
            // value.
            return base.GetValue<DevExpress.ExpressApp.Editors.StaticVerticalAlign>("VerticalAlign");
        }
        set
        {
            base.SetValue<DevExpress.ExpressApp.Editors.StaticVerticalAlign>("VerticalAlign", value);
        }
    }
}
