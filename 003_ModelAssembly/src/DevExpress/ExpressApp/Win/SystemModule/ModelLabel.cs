/*
 * Defines the model node for a static text label inside a layout. InitializeNodeInfo registers
 * each value's name and type on the node info, and gives the two alignment values a fixed default.
 * Create builds an instance for that info. Each property reads and writes its value through the
 * inherited GetValue and SetValue under the same string key. Those keys are the only link between
 * registration and accessors, so renaming a value means changing the InitializeNodeInfo entry and
 * both accessor calls together.
 */
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Layout;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Win.SystemModule;
using System.ComponentModel;
using System.Drawing;

namespace DevExpress.ExpressApp.Win.SystemModule {
    public class ModelLabel : ModelNode, IModelLabel {

        #region Static members
        /// <summary>
        /// Factory with the (ModelNodeInfo, string) shape. It forwards both arguments to the
        /// constructor and returns the new label typed as ModelNode.
        /// </summary>
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelLabel(nodeInfo, nodeId);
        }
        /// <summary>
        /// Registers seven values. Text is the only one whose third argument is true, matching the
        /// Localizable attribute on the Text property; the rest pass false.
        /// </summary>
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            nodeInfo.AddValueInfo("Text", typeof(string), true, false, "", "");
            nodeInfo.AddValueInfo("SizeConstraintsType", typeof(XafSizeConstraintsType), false, false, "", "");
            nodeInfo.AddValueInfo("MinSize", typeof(Size), false, false, "", "");
            nodeInfo.AddValueInfo("MaxSize", typeof(Size), false, false, "", "");
            nodeInfo.AddValueInfo("RelativeSize", typeof(double), false, false, "", "");
            nodeInfo.AddValueInfo("HorizontalAlign", typeof(StaticHorizontalAlign), false, false, "", "");
            // The registered NotSet default matches the DefaultValue attribute on HorizontalAlign,
            // so change both together if the default ever changes.
            nodeInfo.AddDefaultValue("HorizontalAlign", StaticHorizontalAlign.NotSet);
            nodeInfo.AddValueInfo("VerticalAlign", typeof(StaticVerticalAlign), false, false, "", "");
            // The same pairing as HorizontalAlign: keep NotSet here in step with the attribute on
            // VerticalAlign.
            nodeInfo.AddDefaultValue("VerticalAlign", StaticVerticalAlign.NotSet);
        }
        #endregion
        /// <summary>
        /// Adds no state of its own; every value goes through the inherited GetValue and SetValue.
        /// </summary>
        public ModelLabel(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }

        /// <summary>
        /// The key "Text" must equal the name registered in InitializeNodeInfo, or the accessors
        /// would address a different entry than the one registered.
        /// </summary>
        [Category("Data"), Description(""), Localizable(true)]
        public string Text {
            get { return GetValue<string>("Text"); }
            set { SetValue<string>("Text", value); }
        }
        [Category("Layout"), Description("Specifies the layout item’s size constraints type.")]
        public XafSizeConstraintsType SizeConstraintsType {
            get { return GetValue<XafSizeConstraintsType>("SizeConstraintsType"); }
            set { SetValue<XafSizeConstraintsType>("SizeConstraintsType", value); }
        }
        [Category("Layout"), Description("Specifies the layout item’s minimum size.")]
        public Size MinSize {
            get { return GetValue<Size>("MinSize"); }
            set { SetValue<Size>("MinSize", value); }
        }
        [Category("Layout"), Description("Specifies the layout item’s maximum size.")]
        public Size MaxSize {
            get { return GetValue<Size>("MaxSize"); }
            set { SetValue<Size>("MaxSize", value); }
        }
        [Category("Layout"), Description("Specifies the height (width, in the case of a horizontal direction) of the current " +
            "layout element referenced to the height (width) of its group, in percentage terms.")]
        public double RelativeSize {
            get { return GetValue<double>("RelativeSize"); }
            set { SetValue<double>("RelativeSize", value); }
        }
        [DefaultValue(StaticHorizontalAlign.NotSet)]
        [Category("Appearance"), Description("Specifies the horizontal content position within the layout item.")]
        public StaticHorizontalAlign HorizontalAlign {
            get { return GetValue<StaticHorizontalAlign>("HorizontalAlign"); }
            set { SetValue<StaticHorizontalAlign>("HorizontalAlign", value); }
        }
        [DefaultValue(StaticVerticalAlign.NotSet)]
        [Category("Appearance"), Description("Specifies the vertical content position within the layout item.")]
        public StaticVerticalAlign VerticalAlign {
            get { return GetValue<StaticVerticalAlign>("VerticalAlign"); }
            set { SetValue<StaticVerticalAlign>("VerticalAlign", value); }
        }
    }
}
