using System;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model;
using DevExpress.XtraLayout;
using DevExpress.Persistent.Base;
using DevExpress.ExpressApp.Win.SystemModule;
using System.ComponentModel;
using DevExpress.Utils;

public class ModelWinLayoutItem : ModelNode, IModelWinLayoutItem, IModelNode, IModelLayoutElementWithCaptionOptions {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelWinLayoutItem(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("TextAlignMode", typeof(TextAlignModeItem), false, false, "", "");
        nodeInfo.AddDefaultValue("TextAlignMode", new ModelValueDefaultCalculator(GetTextAlignModeDefaultValue), null);
        nodeInfo.AddValueInfo("ShowCaption", typeof(Nullable<Boolean>), false, false, "", "");
        nodeInfo.AddValueInfo("CaptionLocation", typeof(Locations), false, false, "", "");
        nodeInfo.AddDefaultValue("CaptionLocation", new ModelValueDefaultCalculator(GetCaptionLocationDefaultValue), null);
        nodeInfo.AddValueInfo("CaptionHorizontalAlignment", typeof(HorzAlignment), false, false, "", "");
        nodeInfo.AddDefaultValue("CaptionHorizontalAlignment", new ModelValueDefaultCalculator(GetCaptionHorizontalAlignmentDefaultValue), null);
        nodeInfo.AddValueInfo("CaptionVerticalAlignment", typeof(VertAlignment), false, false, "", "");
        nodeInfo.AddDefaultValue("CaptionVerticalAlignment", new ModelValueDefaultCalculator(GetCaptionVerticalAlignmentDefaultValue), null);
        nodeInfo.AddValueInfo("CaptionWordWrap", typeof(DevExpress.Utils.WordWrap), false, false, "", "");
        nodeInfo.AddDefaultValue("CaptionWordWrap", new ModelValueDefaultCalculator(GetCaptionWordWrapDefaultValue), null);
    }
    public static object GetTextAlignModeDefaultValue(ModelNode node) {return ((ModelWinLayoutItem)node).GetTextAlignModeDefaultValue();}
    private object GetTextAlignModeDefaultValue() {
        return WinLayoutItemLogic.Get_TextAlignMode((DevExpress.ExpressApp.Win.SystemModule.IModelWinLayoutItem)this);
    }
    public static object GetCaptionLocationDefaultValue(ModelNode node) {return ((ModelWinLayoutItem)node).GetCaptionLocationDefaultValue();}
    private object GetCaptionLocationDefaultValue() {
        return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionLocation((DevExpress.ExpressApp.Model.IModelLayoutElementWithCaptionOptions)this);
    }
    public static object GetCaptionHorizontalAlignmentDefaultValue(ModelNode node) {return ((ModelWinLayoutItem)node).GetCaptionHorizontalAlignmentDefaultValue();}
    private object GetCaptionHorizontalAlignmentDefaultValue() {
        return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionHorizontalAlignment((DevExpress.ExpressApp.Model.IModelLayoutElementWithCaptionOptions)this);
    }
    public static object GetCaptionVerticalAlignmentDefaultValue(ModelNode node) {return ((ModelWinLayoutItem)node).GetCaptionVerticalAlignmentDefaultValue();}
    private object GetCaptionVerticalAlignmentDefaultValue() {
        return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionVerticalAlignment((DevExpress.ExpressApp.Model.IModelLayoutElementWithCaptionOptions)this);
    }
    public static object GetCaptionWordWrapDefaultValue(ModelNode node) {return ((ModelWinLayoutItem)node).GetCaptionWordWrapDefaultValue();}
    private object GetCaptionWordWrapDefaultValue() {
        return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionWordWrap((DevExpress.ExpressApp.Model.IModelLayoutElementWithCaptionOptions)this);
    }

    public ModelWinLayoutItem(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }

    /// <summary>Specifies the alignment settings of the layout item’s control.
    /// </summary>
    [Description("Specifies the alignment settings of the layout item’s control.")]
    [DefaultValue(TextAlignModeItem.UseParentOptions)]
    [Category("Behavior")]
    public TextAlignModeItem TextAlignMode { 
        get { return GetValue<TextAlignModeItem>("TextAlignMode"); }
        set { SetValue<TextAlignModeItem>("TextAlignMode", value); }
    }
    /// <summary>Specifies whether to show the caption specified by the <see cref="IModelLayoutElementWithCaption.Caption"/> property.
    /// </summary>
    [Description("Specifies whether to show the caption specified by the IModelLayoutElementWithCaption.Caption property.")]
    [Category("Behavior")]
    public Nullable<Boolean> ShowCaption { 
        get { return GetValue<Nullable<Boolean>>("ShowCaption"); }
        set { SetValue<Nullable<Boolean>>("ShowCaption", value); }
    }
    /// <summary>Specifies a layout element’s caption location.
    /// </summary>
    [Description("Specifies a layout element’s caption location.")]
    [Category("Appearance")]
    public DevExpress.Persistent.Base.Locations CaptionLocation { 
        get { return GetValue<DevExpress.Persistent.Base.Locations>("CaptionLocation"); }
        set { SetValue<DevExpress.Persistent.Base.Locations>("CaptionLocation", value); }
    }
    /// <summary>Specifies the horizontal alignment of a layout element’s caption.
    /// </summary>
    [Description("Specifies the horizontal alignment of a layout element’s caption.")]
    [Category("Appearance")]
    public HorzAlignment CaptionHorizontalAlignment { 
        get { return GetValue<HorzAlignment>("CaptionHorizontalAlignment"); }
        set { SetValue<HorzAlignment>("CaptionHorizontalAlignment", value); }
    }
    /// <summary>Specifies the vertical alignment of a layout element’s caption.
    /// </summary>
    [Description("Specifies the vertical alignment of a layout element’s caption.")]
    [Category("Appearance")]
    public VertAlignment CaptionVerticalAlignment { 
        get { return GetValue<VertAlignment>("CaptionVerticalAlignment"); }
        set { SetValue<VertAlignment>("CaptionVerticalAlignment", value); }
    }
    /// <summary>Specifies a layout element’s caption wrapping mode.
    /// </summary>
    [Description("Specifies a layout element’s caption wrapping mode.")]
    [Category("Appearance")]
    public WordWrap CaptionWordWrap { 
        get { return GetValue<DevExpress.Utils.WordWrap>("CaptionWordWrap"); }
        set { SetValue<DevExpress.Utils.WordWrap>("CaptionWordWrap", value); }
    }
}
