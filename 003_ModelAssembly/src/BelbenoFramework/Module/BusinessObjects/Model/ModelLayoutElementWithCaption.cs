/*
 * Defines an application-model node for a layout element that has a caption and four
 * caption-appearance options. InitializeNodeInfo registers each value under a string key. Every
 * property getter and setter reads or writes the node's value store by that same key through
 * GetValue and SetValue. For location, both alignments and word wrap it also registers a default
 * calculator. The framework hands the node to a public static method, which casts it back to this
 * class and calls a private instance method that passes the node to
 * ModelLayoutElementWithCaptionOptionsLogic.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.Persistent.Base;
using DevExpress.Utils;

namespace BelbenoFramework.Module.BusinessObjects.Model
{
    public class ModelLayoutElementWithCaption: ModelNode, IModelLayoutElementWithCaption, IModelLayoutElementWithCaptionOptions
    {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
        {
            return new ModelLayoutElementWithCaption(nodeInfo, nodeId);
        }
        /// <summary>
        /// Must register every key the properties below use. The strings here and in
        /// GetValue/SetValue are matched literally, so renaming one side alone breaks the link.
        /// Only Caption passes true as the third argument, and it is also the only property marked
        /// Localizable.
        /// </summary>
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
        {
            nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
            // ShowCaption gets no default calculator, unlike the four option values registered
            // after it.
            nodeInfo.AddValueInfo("ShowCaption", typeof(bool?), false, false, "", "");
            nodeInfo.AddValueInfo("CaptionLocation", typeof(Locations), false, false, "", "");
            nodeInfo.AddDefaultValue("CaptionLocation", new ModelValueDefaultCalculator(GetCaptionLocationDefaultValue), null);
            nodeInfo.AddValueInfo("CaptionHorizontalAlignment", typeof(HorzAlignment), false, false, "", "");
            nodeInfo.AddDefaultValue("CaptionHorizontalAlignment", new ModelValueDefaultCalculator(GetCaptionHorizontalAlignmentDefaultValue), null);
            nodeInfo.AddValueInfo("CaptionVerticalAlignment", typeof(VertAlignment), false, false, "", "");
            nodeInfo.AddDefaultValue("CaptionVerticalAlignment", new ModelValueDefaultCalculator(GetCaptionVerticalAlignmentDefaultValue), null);
            nodeInfo.AddValueInfo("CaptionWordWrap", typeof(WordWrap), false, false, "", "");
            nodeInfo.AddDefaultValue("CaptionWordWrap", new ModelValueDefaultCalculator(GetCaptionWordWrapDefaultValue), null);
        }
        /// <summary>
        /// Static so it can be wrapped in a ModelValueDefaultCalculator. The cast throws
        /// InvalidCastException if it is handed a node that is not a ModelLayoutElementWithCaption.
        /// </summary>
        public static object GetCaptionLocationDefaultValue(ModelNode node)
        {
            return ((ModelLayoutElementWithCaption)node).GetCaptionLocationDefaultValue();
        }
        /// <summary>
        /// Instance half of the pair: it supplies this node to the shared options logic. The same
        /// static-plus-private pattern repeats for the three other option defaults below.
        /// </summary>
        private object GetCaptionLocationDefaultValue()
        {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionLocation(this);
        }
        public static object GetCaptionHorizontalAlignmentDefaultValue(ModelNode node)
        {
            return ((ModelLayoutElementWithCaption)node).GetCaptionHorizontalAlignmentDefaultValue();
        }
        private object GetCaptionHorizontalAlignmentDefaultValue()
        {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionHorizontalAlignment(this);
        }
        public static object GetCaptionVerticalAlignmentDefaultValue(ModelNode node)
        {
            return ((ModelLayoutElementWithCaption)node).GetCaptionVerticalAlignmentDefaultValue();
        }
        private object GetCaptionVerticalAlignmentDefaultValue()
        {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionVerticalAlignment(this);
        }
        public static object GetCaptionWordWrapDefaultValue(ModelNode node)
        {
            return ((ModelLayoutElementWithCaption)node).GetCaptionWordWrapDefaultValue();
        }
        private object GetCaptionWordWrapDefaultValue()
        {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionWordWrap(this);
        }
        /// <summary>
        /// Adds no state of its own; every value lives in the base node's store, keyed by the names
        /// registered in InitializeNodeInfo.
        /// </summary>
        public ModelLayoutElementWithCaption(ModelNodeInfo nodeInfo, string nodeId)
            : base(nodeInfo, nodeId)
        {
        }
        [Description("Specifies a layout element’s caption.")]
        [Localizable(true)]
        public string Caption
        {
            get
            {
                return GetValue<string>("Caption");
            }
            set
            {
                SetValue("Caption", value);
            }
        }
        [Description("Specifies whether to show the caption specified by the IModelLayoutElementWithCaption.Caption property.")]
        [Category("Behavior")]
        public bool? ShowCaption
        {
            get
            {
                return GetValue<bool?>("ShowCaption");
            }
            set
            {
                SetValue("ShowCaption", value);
            }
        }
        [Description("Specifies a layout element’s caption location.")]
        [Category("Appearance")]
        public Locations CaptionLocation
        {
            get
            {
                return GetValue<Locations>("CaptionLocation");
            }
            set
            {
                SetValue("CaptionLocation", value);
            }
        }
        [Description("Specifies the horizontal alignment of a layout element’s caption.")]
        [Category("Appearance")]
        public HorzAlignment CaptionHorizontalAlignment
        {
            get
            {
                return GetValue<HorzAlignment>("CaptionHorizontalAlignment");
            }
            set
            {
                SetValue("CaptionHorizontalAlignment", value);
            }
        }
        [Description("Specifies the vertical alignment of a layout element’s caption.")]
        [Category("Appearance")]
        public VertAlignment CaptionVerticalAlignment
        {
            get
            {
                return GetValue<VertAlignment>("CaptionVerticalAlignment");
            }
            set
            {
                SetValue("CaptionVerticalAlignment", value);
            }
        }
        [Description("Specifies a layout element’s caption wrapping mode.")]
        [Category("Appearance")]
        public WordWrap CaptionWordWrap
        {
            get
            {
                return GetValue<WordWrap>("CaptionWordWrap");
            }
            set
            {
                SetValue("CaptionWordWrap", value);
            }
        }
    }
}
