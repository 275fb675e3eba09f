/*
 * Defines the model node for a tabbed layout group. The node is itself a list of layout group
 * children and also carries direction, size and caption settings. InitializeNodeInfo registers the
 * child list and every value. Direction gets a fixed default, while the four caption options get
 * calculated defaults. Each calculator is a public static method that casts the node to
 * ModelTabbedGroup and calls a private instance method, which hands the node to
 * ModelLayoutElementWithCaptionOptionsLogic. Properties read and write through GetValue and
 * SetValue using the registered names.
 */
using DevExpress.ExpressApp.Layout;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.Persistent.Base;
using DevExpress.Utils;
using System.ComponentModel;
using BelbenoFramework.Module.BusinessObjects.Model;

namespace DevExpress.ExpressApp.Win.SystemModule {
    /// <summary>
    /// Inheriting ModelNodeList&lt;IModelLayoutGroup&gt; makes this node the container of its
    /// IModelLayoutGroup children, whose entry is registered below under "LayoutGroup".
    /// </summary>
    public class ModelTabbedGroup : ModelNodeList<IModelLayoutGroup>, IModelTabbedGroup {
        #region Static members
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelTabbedGroup(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            // Child entries are named "LayoutGroup" and typed ModelLayoutGroup, with
            // IModelTabbedGroup given as the third argument.
            nodeInfo.AddListChildInfo("LayoutGroup", typeof(ModelLayoutGroup), typeof(IModelTabbedGroup));
            nodeInfo.AddValueInfo("MultiLine", typeof(bool), false, false, "", "");
            nodeInfo.AddValueInfo("Direction", typeof(FlowDirection), false, false, "", "");
            // The fixed Vertical default matches the DefaultValue attribute on Direction, so the
            // two must change together.
            nodeInfo.AddDefaultValue("Direction", FlowDirection.Vertical);
            nodeInfo.AddValueInfo("RelativeSize", typeof(double), false, false, "", "");
            // Caption is the only value here with true as the third argument, matching the
            // Localizable attribute on the Caption property.
            nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
            nodeInfo.AddValueInfo("ShowCaption", typeof(bool?), false, false, "", "");
            nodeInfo.AddValueInfo("CaptionLocation", typeof(Locations), false, false, "", "");
            // Instead of a constant, this passes a ModelValueDefaultCalculator wrapping
            // GetCaptionLocationDefaultValue, plus null. The three caption registrations that
            // follow use the same pattern.
            nodeInfo.AddDefaultValue("CaptionLocation", new ModelValueDefaultCalculator(GetCaptionLocationDefaultValue), null);
            nodeInfo.AddValueInfo("CaptionHorizontalAlignment", typeof(HorzAlignment), false, false, "", "");
            nodeInfo.AddDefaultValue("CaptionHorizontalAlignment", new ModelValueDefaultCalculator(GetCaptionHorizontalAlignmentDefaultValue), null);
            nodeInfo.AddValueInfo("CaptionVerticalAlignment", typeof(VertAlignment), false, false, "", "");
            nodeInfo.AddDefaultValue("CaptionVerticalAlignment", new ModelValueDefaultCalculator(GetCaptionVerticalAlignmentDefaultValue), null);
            nodeInfo.AddValueInfo("CaptionWordWrap", typeof(WordWrap), false, false, "", "");
            nodeInfo.AddDefaultValue("CaptionWordWrap", new ModelValueDefaultCalculator(GetCaptionWordWrapDefaultValue), null);
        }
        /// <summary>
        /// Matches the ModelValueDefaultCalculator signature. The cast throws InvalidCastException
        /// for a node of any other type, and a null node passes the cast but fails with
        /// NullReferenceException on the call.
        /// </summary>
        public static object GetCaptionLocationDefaultValue(ModelNode node) {
            return ((ModelTabbedGroup)node).GetCaptionLocationDefaultValue();
        }
        /// <summary>
        /// Hands this node to the shared caption helper. The same call is made by
        /// ModelWinLayoutGroup, so both node types get their caption location default from one
        /// place.
        /// </summary>
        private object GetCaptionLocationDefaultValue() {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionLocation(this);
        }
        /// <summary>
        /// The same cast-and-forward pattern as GetCaptionLocationDefaultValue, here for horizontal
        /// caption alignment.
        /// </summary>
        public static object GetCaptionHorizontalAlignmentDefaultValue(ModelNode node) {
            return ((ModelTabbedGroup)node).GetCaptionHorizontalAlignmentDefaultValue();
        }
        private object GetCaptionHorizontalAlignmentDefaultValue() {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionHorizontalAlignment(this);
        }
        /// <summary>
        /// The same cast-and-forward pattern, here for vertical caption alignment.
        /// </summary>
        public static object GetCaptionVerticalAlignmentDefaultValue(ModelNode node) {
            return ((ModelTabbedGroup)node).GetCaptionVerticalAlignmentDefaultValue();
        }
        private object GetCaptionVerticalAlignmentDefaultValue() {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionVerticalAlignment(this);
        }
        /// <summary>
        /// The same cast-and-forward pattern, here for caption word wrapping.
        /// </summary>
        public static object GetCaptionWordWrapDefaultValue(ModelNode node) {
            return ((ModelTabbedGroup)node).GetCaptionWordWrapDefaultValue();
        }
        private object GetCaptionWordWrapDefaultValue() {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionWordWrap(this);
        }
        #endregion
        /// <summary>
        /// Keeps no fields; children and values are held by the base list node.
        /// </summary>
        public ModelTabbedGroup(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }

        [Category("Appearance"), Description("Specifies whether a tabbed group should be displayed as multi-line, when the " +
            "tab page headers do not fit in the available space. Has effect in WinForms applications only.")]
        public bool MultiLine {
            get { return GetValue<bool>("MultiLine"); }
            set { SetValue<bool>("MultiLine", value); }
        }
        /// <summary>
        /// The attribute repeats the Vertical default registered in InitializeNodeInfo.
        /// </summary>
        [DefaultValue(FlowDirection.Vertical), Category("Behavior"), Description("Specifyies the direction of a tabbed group.")]
        public FlowDirection Direction {
            get { return GetValue<FlowDirection>("Direction"); }
            set { SetValue<FlowDirection>("Direction", value); }
        }
        [Category("Layout"), Description("Specifies the height (width, in the case of a horizontal direction) of the current " +
            "layout element referenced to the height (width) of its group, in percentage terms.")]
        public double RelativeSize {
            get { return GetValue<double>("RelativeSize"); }
            set { SetValue<double>("RelativeSize", value); }
        }
        [Description("Specifies a layout element’s caption."), Localizable(true)]
        public string Caption {
            get { return GetValue<string>("Caption"); }
            set { SetValue<string>("Caption", value); }
        }
        /// <summary>
        /// Nullable, so it can hold no value as well as true or false. No default is registered for
        /// it.
        /// </summary>
        [Description("Specifies whether to show the caption specified by the IModelLayoutElementWithCaption.Caption property."), Category("Behavior")]
        public bool? ShowCaption {
            get { return GetValue<bool?>("ShowCaption"); }
            set { SetValue<bool?>("ShowCaption", value); }
        }
        /// <summary>
        /// Has no DefaultValue attribute; its default is registered as a calculator that asks
        /// ModelLayoutElementWithCaptionOptionsLogic. The three caption properties below work the
        /// same way.
        /// </summary>
        [Description("Specifies a layout element’s caption location."), Category("Appearance")]
        public Locations CaptionLocation {
            get { return GetValue<Locations>("CaptionLocation"); }
            set { SetValue<Locations>("CaptionLocation", value); }
        }
        [Description("Specifies the horizontal alignment of a layout element’s caption."), Category("Appearance")]
        public HorzAlignment CaptionHorizontalAlignment {
            get { return GetValue<HorzAlignment>("CaptionHorizontalAlignment"); }
            set { SetValue<HorzAlignment>("CaptionHorizontalAlignment", value); }
        }
        [Description("Specifies the vertical alignment of a layout element’s caption."), Category("Appearance")]
        public VertAlignment CaptionVerticalAlignment {
            get { return GetValue<VertAlignment>("CaptionVerticalAlignment"); }
            set { SetValue<VertAlignment>("CaptionVerticalAlignment", value); }
        }
        [Description("Specifies a layout element’s caption wrapping mode."), Category("Appearance")]
        public WordWrap CaptionWordWrap {
            get { return GetValue<WordWrap>("CaptionWordWrap"); }
            set { SetValue<WordWrap>("CaptionWordWrap", value); }
        }
    }
}
