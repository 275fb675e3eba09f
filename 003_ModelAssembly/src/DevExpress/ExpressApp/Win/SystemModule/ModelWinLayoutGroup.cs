/*
 * Defines the model node for layout group options typed from DevExpress.XtraLayout: text alignment
 * mode and group style, plus the caption settings. InitializeNodeInfo registers every value and
 * attaches calculated defaults to six of them. TextAlignMode and GroupStyle are computed by
 * ModelWinLayoutGroupLogic. The four caption options are computed by
 * ModelLayoutElementWithCaptionOptionsLogic, the same helper ModelTabbedGroup calls. Each
 * calculator runs from a public static wrapper, through a cast, into a private instance method.
 * Caption and ShowCaption get no default at all.
 */
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.Persistent.Base;
using DevExpress.Utils;
using DevExpress.XtraLayout;
using System.ComponentModel;

namespace DevExpress.ExpressApp.Win.SystemModule {
    /// <summary>
    /// Derives from plain ModelNode rather than a node list, so unlike ModelTabbedGroup it
    /// registers no children.
    /// </summary>
    public class ModelWinLayoutGroup : ModelNode, IModelWinLayoutGroup {
        #region Static members
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelWinLayoutGroup(nodeInfo, nodeId);
        }
        /// <summary>
        /// Registers eight values. Caption is the only one whose third argument is true, matching
        /// the Localizable attribute on the Caption property.
        /// </summary>
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            nodeInfo.AddValueInfo("TextAlignMode", typeof(TextAlignModeGroup), false, false, "", "");
            // The default is a calculator wrapping GetTextAlignModeDefaultValue, not the constant
            // named in the property's DefaultValue attribute.
            nodeInfo.AddDefaultValue("TextAlignMode", new ModelValueDefaultCalculator(GetTextAlignModeDefaultValue), null);
            nodeInfo.AddValueInfo("GroupStyle", typeof(GroupStyle), false, false, "", "");
            // GroupStyle likewise gets a calculator rather than the constant named in its
            // attribute.
            nodeInfo.AddDefaultValue("GroupStyle", new ModelValueDefaultCalculator(GetGroupStyleDefaultValue), null);
            nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
            nodeInfo.AddValueInfo("ShowCaption", typeof(bool?), false, false, "", "");
            nodeInfo.AddValueInfo("CaptionLocation", typeof(Locations), false, false, "", "");
            // The four caption defaults from here on use the calculators shared in form with
            // ModelTabbedGroup.
            nodeInfo.AddDefaultValue("CaptionLocation", new ModelValueDefaultCalculator(GetCaptionLocationDefaultValue), null);
            nodeInfo.AddValueInfo("CaptionHorizontalAlignment", typeof(HorzAlignment), false, false, "", "");
            nodeInfo.AddDefaultValue("CaptionHorizontalAlignment", new ModelValueDefaultCalculator(GetCaptionHorizontalAlignmentDefaultValue), null);
            nodeInfo.AddValueInfo("CaptionVerticalAlignment", typeof(VertAlignment), false, false, "", "");
            nodeInfo.AddDefaultValue("CaptionVerticalAlignment", new ModelValueDefaultCalculator(GetCaptionVerticalAlignmentDefaultValue), null);
            nodeInfo.AddValueInfo("CaptionWordWrap", typeof(WordWrap), false, false, "", "");
            nodeInfo.AddDefaultValue("CaptionWordWrap", new ModelValueDefaultCalculator(GetCaptionWordWrapDefaultValue), null);
        }
        /// <summary>
        /// Fits the ModelValueDefaultCalculator signature. The cast throws InvalidCastException for
        /// any node that is not a ModelWinLayoutGroup, and a null node ends in
        /// NullReferenceException on the call.
        /// </summary>
        public static object GetTextAlignModeDefaultValue(ModelNode node) {
            return ((ModelWinLayoutGroup)node).GetTextAlignModeDefaultValue();
        }
        /// <summary>
        /// Passes this node to ModelWinLayoutGroupLogic, which decides the value returned as
        /// TextAlignMode's default.
        /// </summary>
        private object GetTextAlignModeDefaultValue() {
            return ModelWinLayoutGroupLogic.Get_TextAlignMode(this);
        }
        /// <summary>
        /// The same cast-and-forward wrapper as GetTextAlignModeDefaultValue, for GroupStyle.
        /// </summary>
        public static object GetGroupStyleDefaultValue(ModelNode node) {
            return ((ModelWinLayoutGroup)node).GetGroupStyleDefaultValue();
        }
        /// <summary>
        /// GroupStyle's default is also decided by ModelWinLayoutGroupLogic, given this node.
        /// </summary>
        private object GetGroupStyleDefaultValue() {
            return ModelWinLayoutGroupLogic.Get_GroupStyle(this);
        }
        /// <summary>
        /// The caption location default comes from the same helper call that ModelTabbedGroup
        /// makes.
        /// </summary>
        public static object GetCaptionLocationDefaultValue(ModelNode node) {
            return ((ModelWinLayoutGroup)node).GetCaptionLocationDefaultValue();
        }
        private object GetCaptionLocationDefaultValue() {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionLocation(this);
        }
        /// <summary>
        /// The same cast-and-forward wrapper, for horizontal caption alignment.
        /// </summary>
        public static object GetCaptionHorizontalAlignmentDefaultValue(ModelNode node) {
            return ((ModelWinLayoutGroup)node).GetCaptionHorizontalAlignmentDefaultValue();
        }
        private object GetCaptionHorizontalAlignmentDefaultValue() {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionHorizontalAlignment(this);
        }
        /// <summary>
        /// The same cast-and-forward wrapper, for vertical caption alignment.
        /// </summary>
        public static object GetCaptionVerticalAlignmentDefaultValue(ModelNode node) {
            return ((ModelWinLayoutGroup)node).GetCaptionVerticalAlignmentDefaultValue();
        }
        private object GetCaptionVerticalAlignmentDefaultValue() {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionVerticalAlignment(this);
        }
        /// <summary>
        /// The same cast-and-forward wrapper, for caption word wrapping.
        /// </summary>
        public static object GetCaptionWordWrapDefaultValue(ModelNode node) {
            return ((ModelWinLayoutGroup)node).GetCaptionWordWrapDefaultValue();
        }
        private object GetCaptionWordWrapDefaultValue() {
            return ModelLayoutElementWithCaptionOptionsLogic.Get_CaptionWordWrap(this);
        }
        #endregion
        /// <summary>
        /// Adds no fields; all values go through the inherited GetValue and SetValue.
        /// </summary>
        public ModelWinLayoutGroup(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }

        /// <summary>
        /// The attribute names UseParentOptions, but the registration uses a calculator. When
        /// changing either, compare against what ModelWinLayoutGroupLogic.Get_TextAlignMode
        /// returns.
        /// </summary>
        [DefaultValue(TextAlignModeGroup.UseParentOptions), Category("Behavior"), Description("Specifies the alignment settings of the controls displayed in the current group.")]
        public TextAlignModeGroup TextAlignMode {
            get { return GetValue<TextAlignModeGroup>("TextAlignMode"); }
            set { SetValue<TextAlignModeGroup>("TextAlignMode", value); }
        }
        /// <summary>
        /// The attribute names GroupStyle.Default while the registered default is calculated, so
        /// the attribute and ModelWinLayoutGroupLogic.Get_GroupStyle need to be checked together.
        /// </summary>
        [Category("Layout"), DefaultValue(GroupStyle.Default), Description("Specifies the layout group’s border and header style (see LayoutGroup.GroupStyle).")]
        public GroupStyle GroupStyle {
            get { return GetValue<GroupStyle>("GroupStyle"); }
            set { SetValue<GroupStyle>("GroupStyle", value); }
        }
        [Description("Specifies a layout element’s caption."), Localizable(true)]
        public string Caption {
            get { return GetValue<string>("Caption"); }
            set { SetValue<string>("Caption", value); }
        }
        /// <summary>
        /// Nullable with no registered default, so it can be true, false or hold no value.
        /// </summary>
        [Description("Specifies whether to show the caption specified by the IModelLayoutElementWithCaption.Caption property."), Category("Behavior")]
        public bool? ShowCaption {
            get { return GetValue<bool?>("ShowCaption"); }
            set { SetValue<bool?>("ShowCaption", value); }
        }
        /// <summary>
        /// No DefaultValue attribute; the registered calculator is its only default, and the same
        /// holds for the three caption properties below.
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
