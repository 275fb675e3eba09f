/*
 * Defines the application-model node for a layout group: a list node whose children are further
 * layout elements. Its own values control direction, image, collapsing, size, caption, alignment,
 * tooltip, highlighting, text alignment and group style. InitializeNodeInfo declares the six child
 * kinds, each value key, and either a fixed default or a default calculator. Each calculator is a
 * public static method that casts the node back to ModelLayoutGroup and calls a private method,
 * which passes the node to one of three shared logic classes. Property accessors read and write
 * the node's store by the same nameof keys.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Linq;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Layout;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Win.Core.ModelEditor;
using DevExpress.ExpressApp.Win.SystemModule;
using DevExpress.Persistent.Base;
using DevExpress.Utils;
using DevExpress.XtraLayout;

namespace BelbenoFramework.Module.BusinessObjects.Model
{
    /// <summary>
    /// Implements three model interfaces at once, so one node carries the common group values, the
    /// highlight options and the Windows-specific ones. The caption option values match those of
    /// ModelLayoutElementWithCaption, and their defaults use the same shared logic class.
    /// </summary>
    public class ModelLayoutGroup : ModelNodeList<IModelViewLayoutElement>, IModelLayoutGroup, IModelLayoutGroupHighlightOptions, IModelWinLayoutGroup
    {
        ModelLayoutGroupHighlightOptionsVisibilityCalculator highlightOptionsVisibilityCalculator;
        /// <summary>
        /// Factory the model framework can call to build a group node from its node info and id.
        /// </summary>
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
        {
            return new ModelLayoutGroup(nodeInfo, nodeId);
        }
        /// <summary>
        /// Every key read by a getter below must be declared here. nameof keeps each key in step
        /// with its property name if a property is renamed.
        /// </summary>
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
        {
            // nameof yields only the simple identifier, so LayoutGroup, SplitterItem and
            // TabbedGroup produce exactly those strings as child names, like the literal names
            // used for the other three kinds.
            nodeInfo.AddListChildInfo(nameof(LayoutGroup), typeof(ModelLayoutGroup), typeof(IModelLayoutGroup));
            nodeInfo.AddListChildInfo("LayoutItem", typeof(ModelLayoutViewItem), typeof(IModelLayoutGroup));
            nodeInfo.AddListChildInfo(nameof(SplitterItem), typeof(ModelSplitter), typeof(IModelLayoutGroup));
            nodeInfo.AddListChildInfo("SeparatorItem", typeof(ModelSeparator), typeof(IModelLayoutGroup));
            nodeInfo.AddListChildInfo("LabelItem", typeof(ModelLabel), typeof(IModelLayoutGroup));
            nodeInfo.AddListChildInfo(nameof(TabbedGroup), typeof(ModelTabbedGroup), typeof(IModelLayoutGroup));
            // Direction, IsCollapsibleGroup, IsGroupCollapsed, HorizontalAlign, VerticalAlign and
            // both highlight flags get fixed defaults that match their DefaultValue attributes
            // below. The other values that have defaults get a calculator instead.
            nodeInfo.AddValueInfo(nameof(Direction), typeof(FlowDirection), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(Direction), FlowDirection.Horizontal);
            nodeInfo.AddValueInfo(nameof(ImageName), typeof(string), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(ImageName), new ModelValueDefaultCalculator(GetImageNameDefaultValue), null);
            nodeInfo.AddValueInfo(nameof(IsCollapsibleGroup), typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(IsCollapsibleGroup), false);
            nodeInfo.AddValueInfo(nameof(IsGroupCollapsed), typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(IsGroupCollapsed), false);
            nodeInfo.AddValueInfo(nameof(RelativeSize), typeof(double), false, false, "", "");
            // Caption, ToolTip and ToolTipTitle are the only values registered with true as the
            // third argument, and they are the properties marked Localizable.
            nodeInfo.AddValueInfo(nameof(Caption), typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue(nameof(Caption), new ModelValueDefaultCalculator(GetCaptionDefaultValue), null);
            nodeInfo.AddValueInfo(nameof(ShowCaption), typeof(bool?), false, false, "", "");
            // The four caption option defaults go through the same
            // ModelLayoutElementWithCaptionOptionsLogic methods that ModelLayoutElementWithCaption
            // uses, each given this group node.
            nodeInfo.AddValueInfo(nameof(CaptionLocation), typeof(Locations), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(CaptionLocation), new ModelValueDefaultCalculator(GetCaptionLocationDefaultValue), null);
            nodeInfo.AddValueInfo(nameof(CaptionHorizontalAlignment), typeof(HorzAlignment), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(CaptionHorizontalAlignment), new ModelValueDefaultCalculator(GetCaptionHorizontalAlignmentDefaultValue), null);
            nodeInfo.AddValueInfo(nameof(CaptionVerticalAlignment), typeof(VertAlignment), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(CaptionVerticalAlignment), new ModelValueDefaultCalculator(GetCaptionVerticalAlignmentDefaultValue), null);
            nodeInfo.AddValueInfo(nameof(CaptionWordWrap), typeof(WordWrap), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(CaptionWordWrap), new ModelValueDefaultCalculator(GetCaptionWordWrapDefaultValue), null);
            nodeInfo.AddValueInfo(nameof(HorizontalAlign), typeof(StaticHorizontalAlign), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(HorizontalAlign), StaticHorizontalAlign.NotSet);
            nodeInfo.AddValueInfo(nameof(VerticalAlign), typeof(StaticVerticalAlign), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(VerticalAlign), StaticVerticalAlign.NotSet);
            nodeInfo.AddValueInfo(nameof(ToolTip), typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue(nameof(ToolTip), new ModelValueDefaultCalculator(GetToolTipDefaultValue), null);
            nodeInfo.AddValueInfo(nameof(ToolTipTitle), typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue(nameof(ToolTipTitle), new ModelValueDefaultCalculator(GetToolTipTitleDefaultValue), null);
            nodeInfo.AddValueInfo(nameof(ToolTipIconType), typeof(ToolTipIconType), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(ToolTipIconType), new ModelValueDefaultCalculator(GetToolTipIconTypeDefaultValue), null);
            nodeInfo.AddValueInfo(nameof(AllowHighlightCounts), typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(AllowHighlightCounts), true);
            nodeInfo.AddValueInfo(nameof(AllowHighlightBold), typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(AllowHighlightBold), true);
            // TextAlignMode and GroupStyle come from the Windows-specific interface, and their
            // defaults go through ModelWinLayoutGroupLogic.
            nodeInfo.AddValueInfo(nameof(TextAlignMode), typeof(TextAlignModeGroup), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(TextAlignMode), new ModelValueDefaultCalculator(GetTextAlignModeDefaultValue), null);
            nodeInfo.AddValueInfo(nameof(GroupStyle), typeof(GroupStyle), false, false, "", "");
            nodeInfo.AddDefaultValue(nameof(GroupStyle), new ModelValueDefaultCalculator(GetGroupStyleDefaultValue), null);
        }
        /// <summary>
        /// This is the pattern for every default below. The static method is what the calculator
        /// delegate points to, and its cast throws InvalidCastException for a node of another
        /// class. The private method then forwards this node to a shared logic class.
        /// </summary>
        public static object GetImageNameDefaultValue(ModelNode node)
        {
            return ((ModelLayoutGroup)node).GetImageNameDefaultValue();
        }
        /// <summary>
        /// The ImageName and Caption defaults come from ModelLayoutGroupLogic.
        /// </summary>
        private object GetImageNameDefaultValue()
        {
            return ModelLayoutGroupLogic.Get_ImageName(this);
        }
        public static object GetCaptionDefaultValue(ModelNode node)
        {
            return ((ModelLayoutGroup)node).GetCaptionDefaultValue();
        }
        private object GetCaptionDefaultValue()
        {
            return ModelLayoutGroupLogic.Get_Caption(this);
        }
        public static object GetCaptionLocationDefaultValue(ModelNode node)
        {
            return ((ModelLayoutGroup)node).GetCaptionLocationDefaultValue();
        }
        /// <summary>
        /// Same call as the one in ModelLayoutElementWithCaption; only the node passed in differs.
        /// </summary>
        private object GetCaptionLocationDefaultValue()
        {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionLocation(this);
        }
        public static object GetCaptionHorizontalAlignmentDefaultValue(ModelNode node)
        {
            return ((ModelLayoutGroup)node).GetCaptionHorizontalAlignmentDefaultValue();
        }
        private object GetCaptionHorizontalAlignmentDefaultValue()
        {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionHorizontalAlignment(this);
        }
        public static object GetCaptionVerticalAlignmentDefaultValue(ModelNode node)
        {
            return ((ModelLayoutGroup)node).GetCaptionVerticalAlignmentDefaultValue();
        }
        private object GetCaptionVerticalAlignmentDefaultValue()
        {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionVerticalAlignment(this);
        }
        public static object GetCaptionWordWrapDefaultValue(ModelNode node)
        {
            return ((ModelLayoutGroup)node).GetCaptionWordWrapDefaultValue();
        }
        private object GetCaptionWordWrapDefaultValue()
        {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionWordWrap(this);
        }
        /// <summary>
        /// The three tooltip defaults also go through ModelLayoutGroupLogic.
        /// </summary>
        public static object GetToolTipDefaultValue(ModelNode node)
        {
            return ((ModelLayoutGroup)node).GetToolTipDefaultValue();
        }
        private object GetToolTipDefaultValue()
        {
            return ModelLayoutGroupLogic.Get_ToolTip(this);
        }
        public static object GetToolTipTitleDefaultValue(ModelNode node)
        {
            return ((ModelLayoutGroup)node).GetToolTipTitleDefaultValue();
        }
        private object GetToolTipTitleDefaultValue()
        {
            return ModelLayoutGroupLogic.Get_ToolTipTitle(this);
        }
        public static object GetToolTipIconTypeDefaultValue(ModelNode node)
        {
            return ((ModelLayoutGroup)node).GetToolTipIconTypeDefaultValue();
        }
        private object GetToolTipIconTypeDefaultValue()
        {
            return ModelLayoutGroupLogic.Get_ToolTipIconType(this);
        }
        public static object GetTextAlignModeDefaultValue(ModelNode node)
        {
            return ((ModelLayoutGroup)node).GetTextAlignModeDefaultValue();
        }
        private object GetTextAlignModeDefaultValue()
        {
            return ModelWinLayoutGroupLogic.Get_TextAlignMode(this);
        }
        public static object GetGroupStyleDefaultValue(ModelNode node)
        {
            return ((ModelLayoutGroup)node).GetGroupStyleDefaultValue();
        }
        private object GetGroupStyleDefaultValue()
        {
            return ModelWinLayoutGroupLogic.Get_GroupStyle(this);
        }
        public ModelLayoutGroup(ModelNodeInfo nodeInfo, string nodeId)
            : base(nodeInfo, nodeId)
        {
            // Creates a new calculator per node, so no instance is shared between groups.
            highlightOptionsVisibilityCalculator = new ModelLayoutGroupHighlightOptionsVisibilityCalculator();
         }
        /// <summary>
        /// DefaultValue here mirrors the Horizontal default registered in InitializeNodeInfo.
        /// Changing one without the other makes a property grid's notion of the default differ from
        /// the registered one.
        /// </summary>
        [Description("Specifies the direction of a layout group.")]
        [Category("Behavior")]
        [DefaultValue(FlowDirection.Horizontal)]
        public FlowDirection Direction
        {
            get
            {
                return GetValue<FlowDirection>(nameof(Direction));
            }
            set
            {
                SetValue(nameof(Direction), value);
            }
        }
        /// <summary>
        /// The Editor attribute makes property-grid editing of this value open the image gallery
        /// control instead of plain text entry.
        /// </summary>
        [Description("Specifies the name of the image that is displayed for the current layout group.")]
        [Category("Appearance")]
        [Editor(typeof(ImageGalleryModelEditorControl), typeof(UITypeEditor))]
        public string ImageName
        {
            get
            {
                return GetValue<string>(nameof(ImageName));
            }
            set
            {
                SetValue(nameof(ImageName), value);
            }
        }
        /// <summary>
        /// RefreshProperties.All tells a property grid to re-read every property after this value
        /// changes.
        /// </summary>
        [Description("Specifies whether a layout group can be collapsed.")]
        [Category("Behavior")]
        [DefaultValue(false)]
        [RefreshProperties(RefreshProperties.All)]
        public bool IsCollapsibleGroup
        {
            get
            {
                return GetValue<bool>(nameof(IsCollapsibleGroup));
            }
            set
            {
                SetValue(nameof(IsCollapsibleGroup), value);
            }
        }
        /// <summary>
        /// This and IsCollapsibleGroup both default to false, so a group starts neither collapsible
        /// nor collapsed unless the model sets them.
        /// </summary>
        [Description("Specifies the expanded state of a collapsible layout group.")]
        [Category("Behavior")]
        [DefaultValue(false)]
        public bool IsGroupCollapsed
        {
            get
            {
                return GetValue<bool>(nameof(IsGroupCollapsed));
            }
            set
            {
                SetValue(nameof(IsGroupCollapsed), value);
            }
        }
        /// <summary>
        /// Has no registered default and no DefaultValue attribute, so this class declares no
        /// fallback for it. The description treats it as a percentage: 50 would be half of the
        /// group's height, or half its width in a horizontal group.
        /// </summary>
        [Description("Specifies the height (width, in the case of a horizontal direction) of the current layout element referenced to the height (width) of its group, in percentage terms.")]
        [Category("Layout")]
        public double RelativeSize
        {
            get
            {
                return GetValue<double>(nameof(RelativeSize));
            }
            set
            {
                SetValue(nameof(RelativeSize), value);
            }
        }
        /// <summary>
        /// Its default comes from ModelLayoutGroupLogic, not from the caption options logic used by
        /// the four values that follow.
        /// </summary>
        [Description("Specifies a layout element’s caption.")]
        [Localizable(true)]
        public string Caption
        {
            get
            {
                return GetValue<string>(nameof(Caption));
            }
            set
            {
                SetValue(nameof(Caption), value);
            }
        }
        /// <summary>
        /// Nullable, so null can stand for "not set" alongside an explicit true or false. No
        /// default is registered for it.
        /// </summary>
        [Description("Specifies whether to show the caption specified by the IModelLayoutElementWithCaption.Caption property.")]
        [Category("Behavior")]
        public bool? ShowCaption
        {
            get
            {
                return GetValue<bool?>(nameof(ShowCaption));
            }
            set
            {
                SetValue(nameof(ShowCaption), value);
            }
        }
        [Description("Specifies a layout element’s caption location.")]
        [Category("Appearance")]
        public Locations CaptionLocation
        {
            get
            {
                return GetValue<Locations>(nameof(CaptionLocation));
            }
            set
            {
                SetValue(nameof(CaptionLocation), value);
            }
        }
        [Description("Specifies the horizontal alignment of a layout element’s caption.")]
        [Category("Appearance")]
        public HorzAlignment CaptionHorizontalAlignment
        {
            get
            {
                return GetValue<HorzAlignment>(nameof(CaptionHorizontalAlignment));
            }
            set
            {
                SetValue(nameof(CaptionHorizontalAlignment), value);
            }
        }
        [Description("Specifies the vertical alignment of a layout element’s caption.")]
        [Category("Appearance")]
        public VertAlignment CaptionVerticalAlignment
        {
            get
            {
                return GetValue<VertAlignment>(nameof(CaptionVerticalAlignment));
            }
            set
            {
                SetValue(nameof(CaptionVerticalAlignment), value);
            }
        }
        [Description("Specifies a layout element’s caption wrapping mode.")]
        [Category("Appearance")]
        public WordWrap CaptionWordWrap
        {
            get
            {
                return GetValue<WordWrap>(nameof(CaptionWordWrap));
            }
            set
            {
                SetValue(nameof(CaptionWordWrap), value);
            }
        }
        /// <summary>
        /// NotSet is registered as the default for both content alignments.
        /// </summary>
        [Description("Specifies the horizontal content position within the layout item.")]
        [Category("Appearance")]
        [DefaultValue(StaticHorizontalAlign.NotSet)]
        public StaticHorizontalAlign HorizontalAlign
        {
            get
            {
                return GetValue<StaticHorizontalAlign>(nameof(HorizontalAlign));
            }
            set
            {
                SetValue(nameof(HorizontalAlign), value);
            }
        }
        [Description("Specifies the vertical content position within the layout item.")]
        [Category("Appearance")]
        [DefaultValue(StaticVerticalAlign.NotSet)]
        public StaticVerticalAlign VerticalAlign
        {
            get
            {
                return GetValue<StaticVerticalAlign>(nameof(VerticalAlign));
            }
            set
            {
                SetValue(nameof(VerticalAlign), value);
            }
        }
        [Description("Specifies the tooltip text.")]
        [Localizable(true)]
        [Editor("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", typeof(UITypeEditor))]
        [DefaultValue("")]
        public string ToolTip
        {
            get
            {
                return GetValue<string>(nameof(ToolTip));
            }
            set
            {
                SetValue(nameof(ToolTip), value);
            }
        }
        [Description("Specifies the title of the tooltip. Has effect in Windows Forms applications only.")]
        [Localizable(true)]
        [DefaultValue("")]
        public string ToolTipTitle
        {
            get
            {
                return GetValue<string>(nameof(ToolTipTitle));
            }
            set
            {
                SetValue(nameof(ToolTipTitle), value);
            }
        }
        [Description("Specifies the tooltip icon. Has effect in Windows Forms applications only.")]
        [DefaultValue(ToolTipIconType.None)]
        public ToolTipIconType ToolTipIconType
        {
            get
            {
                return GetValue<ToolTipIconType>(nameof(ToolTipIconType));
            }
            set
            {
                SetValue(nameof(ToolTipIconType), value);
            }
        }
        /// <summary>
        /// Both highlight flags default to true, and the fixed value registered in
        /// InitializeNodeInfo matches this attribute.
        /// </summary>
        [DefaultValue(true)]
        [Category("Belbeno Framework")]
        public bool AllowHighlightCounts
        {
            get
            {
                return GetValue<bool>(nameof(AllowHighlightCounts));
            }
            set
            {
                SetValue(nameof(AllowHighlightCounts), value);
            }
        }
        [DefaultValue(true)]
        [Category("Belbeno Framework")]
        public bool AllowHighlightBold
        {
            get
            {
                return GetValue<bool>(nameof(AllowHighlightBold));
            }
            set
            {
                SetValue(nameof(AllowHighlightBold), value);
            }
        }
        /// <summary>
        /// Besides the DefaultValue attribute, a calculated default is registered for this value
        /// through ModelWinLayoutGroupLogic.
        /// </summary>
        [Description("Specifies the alignment settings of the controls displayed in the current group.")]
        [DefaultValue(TextAlignModeGroup.UseParentOptions)]
        [Category("Behavior")]
        public TextAlignModeGroup TextAlignMode
        {
            get
            {
                return GetValue<TextAlignModeGroup>(nameof(TextAlignMode));
            }
            set
            {
                SetValue(nameof(TextAlignMode), value);
            }
        }
        /// <summary>
        /// The property has the same name as its XtraLayout enum type, which C# allows. Inside this
        /// class, nameof binds to the property and yields the key string "GroupStyle".
        /// </summary>
        [Description("Specifies the layout group’s border and header style (see LayoutGroup.GroupStyle).")]
        [Category("Layout")]
        [DefaultValue(GroupStyle.Default)]
        public GroupStyle GroupStyle
        {
            get
            {
                return GetValue<GroupStyle>(nameof(GroupStyle));
            }
            set
            {
                SetValue(nameof(GroupStyle), value);
            }
        }
    }
}
