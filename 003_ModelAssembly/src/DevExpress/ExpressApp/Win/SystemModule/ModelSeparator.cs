/*
 * Defines the model node for a layout separator. It carries the same size and alignment values as
 * a label, but has no text. InitializeNodeInfo registers those values on the node info, and Create
 * constructs the node. Each property reads and writes its value through the inherited GetValue and
 * SetValue, using the string keys registered in InitializeNodeInfo. A key changed in one place but
 * not the other would leave a property pointing at an unregistered name.
 */
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Layout;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Win.SystemModule;
using System.ComponentModel;
using System.Drawing;

namespace DevExpress.ExpressApp.Win.SystemModule {
    public class ModelSeparator : ModelNode, IModelSeparator {
        #region Static members
        /// <summary>
        /// Factory with the (ModelNodeInfo, string) shape. It returns a new ModelSeparator typed as
        /// ModelNode.
        /// </summary>
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelSeparator(nodeInfo, nodeId);
        }
        /// <summary>
        /// Registers six values, each with false as its third argument. Only HorizontalAlign and
        /// VerticalAlign receive a fixed default, NotSet.
        /// </summary>
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            nodeInfo.AddValueInfo("SizeConstraintsType", typeof(XafSizeConstraintsType), false, false, "", "");
            nodeInfo.AddValueInfo("MinSize", typeof(Size), false, false, "", "");
            nodeInfo.AddValueInfo("MaxSize", typeof(Size), false, false, "", "");
            nodeInfo.AddValueInfo("RelativeSize", typeof(double), false, false, "", "");
            nodeInfo.AddValueInfo("HorizontalAlign", typeof(StaticHorizontalAlign), false, false, "", "");
            nodeInfo.AddDefaultValue("HorizontalAlign", StaticHorizontalAlign.NotSet);
            nodeInfo.AddValueInfo("VerticalAlign", typeof(StaticVerticalAlign), false, false, "", "");
            nodeInfo.AddDefaultValue("VerticalAlign", StaticVerticalAlign.NotSet);
        }
        #endregion
        /// <summary>
        /// Holds no fields; each value lives under its registered key and is reached through the
        /// inherited accessors.
        /// </summary>
        public ModelSeparator(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }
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
        /// <summary>
        /// Mirrors the NotSet default registered for "HorizontalAlign"; keep the attribute and the
        /// registration equal.
        /// </summary>
        [DefaultValue(StaticHorizontalAlign.NotSet)]
        [Category("Appearance"), Description("Specifies the horizontal content position within the layout item.")]
        public StaticHorizontalAlign HorizontalAlign {
            get { return GetValue<StaticHorizontalAlign>("HorizontalAlign"); }
            set { SetValue<StaticHorizontalAlign>("HorizontalAlign", value); }
        }
        /// <summary>
        /// Mirrors the NotSet default registered for "VerticalAlign"; keep the attribute and the
        /// registration equal.
        /// </summary>
        [DefaultValue(StaticVerticalAlign.NotSet)]
        [Category("Appearance"), Description("Specifies the vertical content position within the layout item.")]
        public StaticVerticalAlign VerticalAlign {
            get { return GetValue<StaticVerticalAlign>("VerticalAlign"); }
            set { SetValue<StaticVerticalAlign>("VerticalAlign", value); }
        }
    }
}
