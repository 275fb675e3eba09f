/// <summary>
/// Holds one layout item of a view in the application model. Its values cover which view item it
/// shows, its size constraints, how its content aligns, its caption options, its tooltip and the
/// Windows Forms text alignment mode. InitializeNodeInfo registers every value by name and type,
/// and most values also get a calculator-based default. Each calculator is a static getter that
/// casts the node back to this class, paired with a private instance method that forwards to one of
/// three logic classes. Caption defaults go to the same ModelLayoutElementWithCaptionOptionsLogic
/// methods that ModelLayoutElementWithCaptionOptions uses, TextAlignMode goes to
/// WinLayoutItemLogic, and the rest go to ModelLayoutViewItemLogic. Properties read and write
/// through GetValue and SetValue, with string keys that match the registered names.
/// </summary>
public class ModelLayoutViewItem : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.Model.IModelLayoutViewItem, DevExpress.ExpressApp.Model.IModelLayoutItem, DevExpress.ExpressApp.Model.IModelViewLayoutElement, DevExpress.ExpressApp.Model.IModelNode, DevExpress.ExpressApp.Model.ISupportControlAlignment, DevExpress.ExpressApp.Model.IModelLayoutElementWithCaptionOptions, DevExpress.ExpressApp.Model.IModelToolTip, DevExpress.ExpressApp.Model.IModelToolTipOptions, DevExpress.ExpressApp.Win.SystemModule.IModelWinLayoutItem
{
    /// <summary>
    /// Creates a bare node for the given node info and id; all values are read later through
    /// GetValue.
    /// </summary>
    public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelLayoutViewItem(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo)
    {
        // ViewItem is the only value here with a non-empty fifth argument: it passes "ViewItems",
        // which is the name of the list value registered two lines below.
        nodeInfo.AddValueInfo(nameof(ViewItem), typeof(DevExpress.ExpressApp.Model.IModelViewItem), false, false, "ViewItems", "");
        // This default comes from a ModelValuePersistentPathCalculator built with no arguments,
        // not from a getter of this class, so no method in this class computes it.
        nodeInfo.AddDefaultValue(nameof(ViewItem), new DevExpress.ExpressApp.Model.Core.ModelValuePersistentPathCalculator());
        // ViewItems is the only value here with its fourth argument set to true. Its property has
        // a getter only, and its default comes from the calculator on the next line, which
        // forwards to ModelLayoutViewItemLogic.Get_ViewItems.
        nodeInfo.AddValueInfo(nameof(ViewItems), typeof(DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelViewItem>), false, true, "", "");
        nodeInfo.AddDefaultValue(nameof(ViewItems), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetViewItemsDefaultValue), null);
        // The four size values, SizeConstraintsType, MinSize, MaxSize and RelativeSize, get no
        // AddDefaultValue call here.
        nodeInfo.AddValueInfo(nameof(SizeConstraintsType), typeof(DevExpress.ExpressApp.Layout.XafSizeConstraintsType), false, false, "", "");
        nodeInfo.AddValueInfo(nameof(MinSize), typeof(System.Drawing.Size), false, false, "", "");
        nodeInfo.AddValueInfo(nameof(MaxSize), typeof(System.Drawing.Size), false, false, "", "");
        nodeInfo.AddValueInfo(nameof(RelativeSize), typeof(double), false, false, "", "");
        // HorizontalAlign and VerticalAlign use calculators, whereas ModelSplitter registers fixed
        // NotSet defaults for the same two names.
        nodeInfo.AddValueInfo(nameof(HorizontalAlign), typeof(DevExpress.ExpressApp.Editors.StaticHorizontalAlign), false, false, "", "");
        nodeInfo.AddDefaultValue(nameof(HorizontalAlign), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetHorizontalAlignDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(VerticalAlign), typeof(DevExpress.ExpressApp.Editors.StaticVerticalAlign), false, false, "", "");
        nodeInfo.AddDefaultValue(nameof(VerticalAlign), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetVerticalAlignDefaultValue), null);
        // ShowCaption again has no default. The four caption values that follow are registered
        // exactly as in ModelLayoutElementWithCaptionOptions.
        nodeInfo.AddValueInfo(nameof(ShowCaption), typeof(bool?), false, false, "", "");
        nodeInfo.AddValueInfo(nameof(CaptionLocation), typeof(DevExpress.Persistent.Base.Locations), false, false, "", "");
        nodeInfo.AddDefaultValue(nameof(CaptionLocation), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetCaptionLocationDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(CaptionHorizontalAlignment), typeof(DevExpress.Utils.HorzAlignment), false, false, "", "");
        nodeInfo.AddDefaultValue(nameof(CaptionHorizontalAlignment), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetCaptionHorizontalAlignmentDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(CaptionVerticalAlignment), typeof(DevExpress.Utils.VertAlignment), false, false, "", "");
        nodeInfo.AddDefaultValue(nameof(CaptionVerticalAlignment), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetCaptionVerticalAlignmentDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(CaptionWordWrap), typeof(DevExpress.Utils.WordWrap), false, false, "", "");
        nodeInfo.AddDefaultValue(nameof(CaptionWordWrap), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetCaptionWordWrapDefaultValue), null);
        // ToolTip and ToolTipTitle are the only entries here whose third argument is true; they
        // are also the only properties marked Localizable.
        nodeInfo.AddValueInfo(nameof(ToolTip), typeof(System.String), true, false, "", "");
        nodeInfo.AddDefaultValue(nameof(ToolTip), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetToolTipDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(ToolTipTitle), typeof(System.String), true, false, "", "");
        nodeInfo.AddDefaultValue(nameof(ToolTipTitle), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetToolTipTitleDefaultValue), null);
        nodeInfo.AddValueInfo(nameof(ToolTipIconType), typeof(DevExpress.Persistent.Base.ToolTipIconType), false, false, "", "");
        nodeInfo.AddDefaultValue(nameof(ToolTipIconType), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetToolTipIconTypeDefaultValue), null);
        // TextAlignMode uses the XtraLayout TextAlignModeItem enum, and its default comes from the
        // Win-specific WinLayoutItemLogic, in line with the IModelWinLayoutItem interface this
        // class implements.
        nodeInfo.AddValueInfo(nameof(TextAlignMode), typeof(DevExpress.XtraLayout.TextAlignModeItem), false, false, "", "");
        nodeInfo.AddDefaultValue(nameof(TextAlignMode), new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetTextAlignModeDefaultValue), null);
    }
    /// <summary>
    /// This static getter is wrapped by the ViewItems calculator. The cast throws
    /// InvalidCastException if the node is not a ModelLayoutViewItem, and the same holds for every
    /// static getter in this class.
    /// </summary>
    public static object GetViewItemsDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutViewItem)node).GetViewItemsDefaultValue();
    }
    /// <summary>
    /// Passes this node to ModelLayoutViewItemLogic.Get_ViewItems and returns the list as object,
    /// the return type the calculator delegate requires.
    /// </summary>
    object GetViewItemsDefaultValue()
    {
        return DevExpress.ExpressApp.Model.ModelLayoutViewItemLogic.Get_ViewItems(this);
    }
    /// <summary>
    /// The alignment defaults, from this pair and the next, are computed per node by
    /// ModelLayoutViewItemLogic. The DefaultValueAttribute NotSet on the properties is separate
    /// metadata for property grids.
    /// </summary>
    public static object GetHorizontalAlignDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutViewItem)node).GetHorizontalAlignDefaultValue();
    }
    object GetHorizontalAlignDefaultValue()
    {
        return DevExpress.ExpressApp.Model.ModelLayoutViewItemLogic.Get_HorizontalAlign(this);
    }
    public static object GetVerticalAlignDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutViewItem)node).GetVerticalAlignDefaultValue();
    }
    object GetVerticalAlignDefaultValue()
    {
        return DevExpress.ExpressApp.Model.ModelLayoutViewItemLogic.Get_VerticalAlign(this);
    }
    public static object GetCaptionLocationDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutViewItem)node).GetCaptionLocationDefaultValue();
    }
    /// <summary>
    /// The four caption getters forward to ModelLayoutElementWithCaptionOptionsLogic, so this class
    /// and ModelLayoutElementWithCaptionOptions get their caption defaults from the same methods.
    /// </summary>
    object GetCaptionLocationDefaultValue()
    {
        return DevExpress.ExpressApp.Model.ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionLocation(this);
    }
    public static object GetCaptionHorizontalAlignmentDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutViewItem)node).GetCaptionHorizontalAlignmentDefaultValue();
    }
    object GetCaptionHorizontalAlignmentDefaultValue()
    {
        return DevExpress.ExpressApp.Model.ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionHorizontalAlignment(this);
    }
    public static object GetCaptionVerticalAlignmentDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutViewItem)node).GetCaptionVerticalAlignmentDefaultValue();
    }
    object GetCaptionVerticalAlignmentDefaultValue()
    {
        return DevExpress.ExpressApp.Model.ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionVerticalAlignment(this);
    }
    public static object GetCaptionWordWrapDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutViewItem)node).GetCaptionWordWrapDefaultValue();
    }
    object GetCaptionWordWrapDefaultValue()
    {
        return DevExpress.ExpressApp.Model.ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionWordWrap(this);
    }
    /// <summary>
    /// The tooltip defaults, from this pair and the next two, come from ModelLayoutViewItemLogic
    /// and use the same cast-then-forward steps.
    /// </summary>
    public static object GetToolTipDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutViewItem)node).GetToolTipDefaultValue();
    }
    object GetToolTipDefaultValue()
    {
        return DevExpress.ExpressApp.Model.ModelLayoutViewItemLogic.Get_ToolTip(this);
    }
    public static object GetToolTipTitleDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutViewItem)node).GetToolTipTitleDefaultValue();
    }
    object GetToolTipTitleDefaultValue()
    {
        return DevExpress.ExpressApp.Model.ModelLayoutViewItemLogic.Get_ToolTipTitle(this);
    }
    public static object GetToolTipIconTypeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutViewItem)node).GetToolTipIconTypeDefaultValue();
    }
    object GetToolTipIconTypeDefaultValue()
    {
        return DevExpress.ExpressApp.Model.ModelLayoutViewItemLogic.Get_ToolTipIconType(this);
    }
    public static object GetTextAlignModeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node)
    {
        return ((ModelLayoutViewItem)node).GetTextAlignModeDefaultValue();
    }
    /// <summary>
    /// TextAlignMode is the only default here taken from WinLayoutItemLogic rather than one of the
    /// two model logic classes.
    /// </summary>
    object GetTextAlignModeDefaultValue()
    {
        return DevExpress.ExpressApp.Win.SystemModule.WinLayoutItemLogic.Get_TextAlignMode(this);
    }
    /// <summary>
    /// Only passes the node info and id to ModelNode; Create is the static route here.
    /// </summary>
    public ModelLayoutViewItem(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
    /// <summary>
    /// The setter stores the IModelViewItem reference under "ViewItem". An unset value is backed by
    /// the persistent path calculator registered in InitializeNodeInfo.
    /// </summary>
    [System.ComponentModel.DescriptionAttribute("")]
    [System.ComponentModel.CategoryAttribute("Layout")]
    public DevExpress.ExpressApp.Model.IModelViewItem ViewItem
    {
        get
        {
            return base.GetValue<DevExpress.ExpressApp.Model.IModelViewItem>("ViewItem");
        }
        set
        {
            base.SetValue<DevExpress.ExpressApp.Model.IModelViewItem>("ViewItem", value);
        }
    }
    /// <summary>
    /// There is no setter, so this class offers no way to assign the list. Reads go through
    /// GetValue, which falls back to the Get_ViewItems calculator.
    /// </summary>
    public DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelViewItem> ViewItems
    {
        get
        {
            return base.GetValue<DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelViewItem>>("ViewItems");
        }
    }
    /// <summary>
    /// SizeConstraintsType has no registered default, and the setter stores whatever enum value it
    /// is given.
    /// </summary>
    [System.ComponentModel.DescriptionAttribute("Specifies the layout item’s size constraints type.")]
    [System.ComponentModel.CategoryAttribute("Layout")]
    public DevExpress.ExpressApp.Layout.XafSizeConstraintsType SizeConstraintsType
    {
        get
        {
            return base.GetValue<DevExpress.ExpressApp.Layout.XafSizeConstraintsType>("SizeConstraintsType");
        }
        set
        {
            base.SetValue<DevExpress.ExpressApp.Layout.XafSizeConstraintsType>("SizeConstraintsType", value);
        }
    }
    /// <summary>
    /// MinSize and MaxSize are independent System.Drawing.Size values under separate keys; neither
    /// setter reads the other.
    /// </summary>
    [System.ComponentModel.DescriptionAttribute("Specifies the layout item’s minimum size.")]
    [System.ComponentModel.CategoryAttribute("Layout")]
    public System.Drawing.Size MinSize
    {
        get
        {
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
    /// <summary>
    /// RelativeSize is stored as a plain double, exactly as assigned; no default is registered for
    /// it.
    /// </summary>
    [System.ComponentModel.DescriptionAttribute("Specifies the height (width, in the case of a horizontal direction) of the current layout element referenced to the height (width) of its group, in percentage terms.")]
    [System.ComponentModel.CategoryAttribute("Layout")]
    public double RelativeSize
    {
        get
        {
            return base.GetValue<double>("RelativeSize");
        }
        set
        {
            base.SetValue<double>("RelativeSize", value);
        }
    }
    /// <summary>
    /// The calculator in InitializeNodeInfo supplies the model default; this attribute only tells
    /// property grids what to treat as the default.
    /// </summary>
    [System.ComponentModel.DefaultValueAttribute(DevExpress.ExpressApp.Editors.StaticHorizontalAlign.NotSet)]
    [System.ComponentModel.DescriptionAttribute("Specifies the horizontal content position within the layout item.")]
    [System.ComponentModel.CategoryAttribute("Appearance")]
    public DevExpress.ExpressApp.Editors.StaticHorizontalAlign HorizontalAlign
    {
        get
        {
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
            return base.GetValue<DevExpress.ExpressApp.Editors.StaticVerticalAlign>("VerticalAlign");
        }
        set
        {
            base.SetValue<DevExpress.ExpressApp.Editors.StaticVerticalAlign>("VerticalAlign", value);
        }
    }
    [System.ComponentModel.DescriptionAttribute("Specifies whether to show the caption specified by the IModelLayoutElementWithCaption.Caption property.")]
    [System.ComponentModel.CategoryAttribute("Behavior")]
    public bool? ShowCaption
    {
        get
        {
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
            return base.GetValue<DevExpress.Utils.WordWrap>("CaptionWordWrap");
        }
        set
        {
            base.SetValue<DevExpress.Utils.WordWrap>("CaptionWordWrap", value);
        }
    }
    /// <summary>
    /// EditorAttribute names the multiline string editor and its UITypeEditor base by
    /// assembly-qualified name, so a property grid edits the tooltip as multi-line text. The model
    /// default comes from Get_ToolTip.
    /// </summary>
    [System.ComponentModel.EditorAttribute("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [System.ComponentModel.DescriptionAttribute("Specifies the tooltip text.")]
    [System.ComponentModel.LocalizableAttribute(true)]
    [System.ComponentModel.DefaultValueAttribute("")]
    public string ToolTip
    {
        get
        {
            return base.GetValue<string>("ToolTip");
        }
        set
        {
            base.SetValue<string>("ToolTip", value);
        }
    }
    /// <summary>
    /// The tooltip title is localizable text. Its model default comes from
    /// ModelLayoutViewItemLogic.Get_ToolTipTitle, while the empty-string attribute is property-grid
    /// metadata.
    /// </summary>
    [System.ComponentModel.DescriptionAttribute("Specifies the title of the tooltip. Has effect in Windows Forms applications only.")]
    [System.ComponentModel.LocalizableAttribute(true)]
    [System.ComponentModel.DefaultValueAttribute("")]
    public string ToolTipTitle
    {
        get
        {
            return base.GetValue<string>("ToolTipTitle");
        }
        set
        {
            base.SetValue<string>("ToolTipTitle", value);
        }
    }
    /// <summary>
    /// ToolTipIconType is registered with a calculator default, while property grids see None as
    /// the default through this attribute.
    /// </summary>
    [System.ComponentModel.DescriptionAttribute("Specifies the tooltip icon. Has effect in Windows Forms applications only.")]
    [System.ComponentModel.DefaultValueAttribute(DevExpress.Persistent.Base.ToolTipIconType.None)]
    public DevExpress.Persistent.Base.ToolTipIconType ToolTipIconType
    {
        get
        {
            return base.GetValue<DevExpress.Persistent.Base.ToolTipIconType>("ToolTipIconType");
        }
        set
        {
            base.SetValue<DevExpress.Persistent.Base.ToolTipIconType>("ToolTipIconType", value);
        }
    }
    /// <summary>
    /// UseParentOptions in the attribute is the property-grid default; the model default comes from
    /// WinLayoutItemLogic.Get_TextAlignMode.
    /// </summary>
    [System.ComponentModel.DescriptionAttribute("Specifies the alignment settings of the layout item’s control.")]
    [System.ComponentModel.DefaultValueAttribute(DevExpress.XtraLayout.TextAlignModeItem.UseParentOptions)]
    [System.ComponentModel.CategoryAttribute("Behavior")]
    public DevExpress.XtraLayout.TextAlignModeItem TextAlignMode
    {
        get
        {
            // The key must match nameof(TextAlignMode) in InitializeNodeInfo, as for every
            // property of this class.
            return base.GetValue<DevExpress.XtraLayout.TextAlignModeItem>("TextAlignMode");
        }
        set
        {
            base.SetValue<DevExpress.XtraLayout.TextAlignModeItem>("TextAlignMode", value);
        }
    }
}
