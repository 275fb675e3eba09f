/// <summary>
/// Stores the caption settings of a layout element as values of an application-model node: whether
/// the caption shows, where it sits, how it aligns and how it wraps. InitializeNodeInfo registers
/// each value's name and type on the given ModelNodeInfo. For every value except ShowCaption it
/// also registers a calculator that supplies a default. Each calculator is a static method that
/// casts the node back to this class and calls a private instance method, which passes the node to
/// ModelLayoutElementWithCaptionOptionsLogic for the actual default. The properties only read and
/// write through the base GetValue and SetValue, keyed by the same names the registration uses.
/// </summary>
public class ModelLayoutElementWithCaptionOptions : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.Model.IModelLayoutElementWithCaptionOptions, DevExpress.ExpressApp.Model.IModelNode
{
    /// <summary>
    /// Creates a bare node for the given node info and id; no value is set here, and every value is
    /// read later through GetValue.
    /// </summary>
    public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelLayoutElementWithCaptionOptions(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo)
    {
        // ShowCaption is registered as nullable and gets no AddDefaultValue call, so this
        // registration gives it no computed fallback. The four values below each get one. The
        // names come from nameof, so they follow a property rename, but the getter and setter keys
        // are string literals and do not.
        nodeInfo.AddValueInfo(nameof(ShowCaption), typeof(bool?), false, false, "", "");
        nodeInfo.AddValueInfo(nameof(CaptionLocation), typeof(DevExpress.Persistent.Base.Locations), false, false, "", "");
        // Each AddDefaultValue uses the same nameof key as the AddValueInfo call just before it,
        // and wraps one of the static getters below in a ModelValueDefaultCalculator delegate.
        nodeInfo.AddDefaultValue(nameof(CaptionLocation), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetCaptionLocationDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(CaptionHorizontalAlignment), typeof(DevExpress.Utils.HorzAlignment), false, false, "", "");
        nodeInfo.AddDefaultValue(nameof(CaptionHorizontalAlignment), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetCaptionHorizontalAlignmentDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(CaptionVerticalAlignment), typeof(DevExpress.Utils.VertAlignment), false, false, "", "");
        nodeInfo.AddDefaultValue(nameof(CaptionVerticalAlignment), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetCaptionVerticalAlignmentDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(CaptionWordWrap), typeof(DevExpress.Utils.WordWrap), false, false, "", "");
        nodeInfo.AddDefaultValue(nameof(CaptionWordWrap), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetCaptionWordWrapDefaultValue), null);
    }
    /// <summary>
    /// This static form matches the ModelValueDefaultCalculator delegate: it takes a ModelNode and
    /// returns an object. The cast requires a ModelLayoutElementWithCaptionOptions, and any other
    /// node type throws InvalidCastException.
    /// </summary>
    public static object GetCaptionLocationDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutElementWithCaptionOptions)node).GetCaptionLocationDefaultValue();
    }
    /// <summary>
    /// Passes this node to the shared logic class and returns its result as object.
    /// ModelLayoutViewItem calls the same Get_CaptionLocation for its own default, so both node
    /// types use one rule.
    /// </summary>
    object GetCaptionLocationDefaultValue()
    {
        return DevExpress.ExpressApp.Model.ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionLocation(this);
    }
    /// <summary>
    /// Uses the same cast-then-forward pattern as the CaptionLocation pair, here for the horizontal
    /// caption alignment default.
    /// </summary>
    public static object GetCaptionHorizontalAlignmentDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutElementWithCaptionOptions)node).GetCaptionHorizontalAlignmentDefaultValue();
    }
    object GetCaptionHorizontalAlignmentDefaultValue()
    {
        return DevExpress.ExpressApp.Model.ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionHorizontalAlignment(this);
    }
    /// <summary>
    /// Same pattern for the vertical caption alignment default, forwarded to
    /// Get_CaptionVerticalAlignment.
    /// </summary>
    public static object GetCaptionVerticalAlignmentDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutElementWithCaptionOptions)node).GetCaptionVerticalAlignmentDefaultValue();
    }
    object GetCaptionVerticalAlignmentDefaultValue()
    {
        return DevExpress.ExpressApp.Model.ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionVerticalAlignment(this);
    }
    /// <summary>
    /// This is the last of the four forwarding pairs; the wrap-mode default comes from
    /// Get_CaptionWordWrap.
    /// </summary>
    public static object GetCaptionWordWrapDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutElementWithCaptionOptions)node).GetCaptionWordWrapDefaultValue();
    }
    object GetCaptionWordWrapDefaultValue()
    {
        return DevExpress.ExpressApp.Model.ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionWordWrap(this);
    }
    /// <summary>
    /// Only passes the node info and id to ModelNode; Create is the static route to this
    /// constructor.
    /// </summary>
    public ModelLayoutElementWithCaptionOptions(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    [System.ComponentModel.DescriptionAttribute("Specifies whether to show the caption specified by the IModelLayoutElementWithCaption.Caption property.")]
    [System.ComponentModel.CategoryAttribute("Behavior")]
    public bool? ShowCaption
    {
        get
        {
            // The key "ShowCaption" must equal the name registered through nameof(ShowCaption), or
            // the read misses the registered value.
            return base.GetValue<bool?>("ShowCaption");
        }
        set
        {
            base.SetValue<bool?>("ShowCaption", value);
        }
    }
    [System.ComponentModel.DescriptionAttribute("Specifies a layout element’s caption location.")]
    [System.ComponentModel.CategoryAttribute("Appearance")]
    public DevExpress.Persistent.Base.Locations CaptionLocation
    {
        get
        {
            // Reads the stored value; the calculator registered for CaptionLocation in
            // InitializeNodeInfo backs a value that has not been set.
            return base.GetValue<DevExpress.Persistent.Base.Locations>("CaptionLocation");
        }
        set
        {
            base.SetValue<DevExpress.Persistent.Base.Locations>("CaptionLocation", value);
        }
    }
    [System.ComponentModel.DescriptionAttribute("Specifies the horizontal alignment of a layout element’s caption.")]
    [System.ComponentModel.CategoryAttribute("Appearance")]
    public DevExpress.Utils.HorzAlignment CaptionHorizontalAlignment
    {
        get
        {
            return base.GetValue<DevExpress.Utils.HorzAlignment>("CaptionHorizontalAlignment");
        }
        set
        {
            base.SetValue<DevExpress.Utils.HorzAlignment>("CaptionHorizontalAlignment", value);
        }
    }
    [System.ComponentModel.DescriptionAttribute("Specifies the vertical alignment of a layout element’s caption.")]
    [System.ComponentModel.CategoryAttribute("Appearance")]
    public DevExpress.Utils.VertAlignment CaptionVerticalAlignment
    {
        get
        {
            return base.GetValue<DevExpress.Utils.VertAlignment>("CaptionVerticalAlignment");
        }
        set
        {
            base.SetValue<DevExpress.Utils.VertAlignment>("CaptionVerticalAlignment", value);
        }
    }
    [System.ComponentModel.DescriptionAttribute("Specifies a layout element’s caption wrapping mode.")]
    [System.ComponentModel.CategoryAttribute("Appearance")]
    public DevExpress.Utils.WordWrap CaptionWordWrap
    {
        get
        {
            // The key must match nameof(CaptionWordWrap) in InitializeNodeInfo, as for every
            // property of this class.
            return base.GetValue<DevExpress.Utils.WordWrap>("CaptionWordWrap");
        }
        set
        {
            base.SetValue<DevExpress.Utils.WordWrap>("CaptionWordWrap", value);
        }
    }
}
