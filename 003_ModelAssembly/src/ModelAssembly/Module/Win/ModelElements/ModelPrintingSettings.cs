/*
 * Defines the model node for print settings: paper kind and name, orientation, margins, a custom
 * paper size and a header/footer string. InitializeNodeInfo registers each value with its type,
 * and most values get a fixed default. Margins instead gets its default from a calculator, which
 * goes through the static GetMarginsDefaultValue, then the private one, to
 * ModelPrintingSettingsDomainLogic. The properties read and write the values by name through
 * GetValue and SetValue, so each key string must match its registration.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Win.SystemModule;
namespace ModelAssembly.Module.Win.ModelElements {
    public class ModelPrintingSettings : ModelNode, IModelPrintingSettings {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelPrintingSettings(nodeInfo, nodeId);
        }
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            nodeInfo.AddValueInfo("PaperKind", typeof(System.Drawing.Printing.PaperKind), false, false, "", "");
            // Letter here matches the DefaultValue attribute on the PaperKind property; keep the
            // two in step when changing either.
            nodeInfo.AddDefaultValue("PaperKind", System.Drawing.Printing.PaperKind.Letter);
            nodeInfo.AddValueInfo("PaperName", typeof(string), false, false, "", "");
            nodeInfo.AddDefaultValue("PaperName", "");
            nodeInfo.AddValueInfo("Landscape", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("Landscape", false);
            nodeInfo.AddValueInfo("Margins", typeof(System.Drawing.Printing.Margins), false, false, "", "");
            // Margins has no fixed default; the calculator is called with the node to produce one,
            // which is why the Margins property has no DefaultValue attribute.
            nodeInfo.AddDefaultValue("Margins",
                new ModelValueDefaultCalculator(GetMarginsDefaultValue), null);
            // CustomPaperSize is registered without any default value, unlike the other values
            // here.
            nodeInfo.AddValueInfo("CustomPaperSize", typeof(System.Drawing.Size), false, false, "", "");
            nodeInfo.AddValueInfo("PageHeaderFooter", typeof(string), false, false, "", "");
            nodeInfo.AddDefaultValue("PageHeaderFooter", "");
        }
        /// <summary>
        /// Entry point for the calculator, which passes a ModelNode; the cast throws
        /// InvalidCastException if that node is not a ModelPrintingSettings.
        /// </summary>
        public static object GetMarginsDefaultValue(ModelNode node) {
            return ((ModelPrintingSettings)node).GetMarginsDefaultValue();
        }
        /// <summary>
        /// Passes no arguments to ModelPrintingSettingsDomainLogic.Get_Margins, so the result does
        /// not depend on any value stored on this node.
        /// </summary>
        private object GetMarginsDefaultValue() {
            return ModelPrintingSettingsDomainLogic.Get_Margins();
        }
        public ModelPrintingSettings(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }

        [Description("Specifies the type of paper for the document")]
        [Category("Behavior")]
        [DefaultValue(System.Drawing.Printing.PaperKind.Letter)]
        public System.Drawing.Printing.PaperKind PaperKind {
            get { return GetValue<System.Drawing.Printing.PaperKind>("PaperKind"); }
            set { SetValue<System.Drawing.Printing.PaperKind>("PaperKind", value); }
        }

        [Description("Specifies the name of the custom paper used in the printer that will print the document .")]
        [Category("Behavior")]
        [DefaultValue("")]
        public string PaperName {
            get { return GetValue<string>("PaperName"); }
            set { SetValue<string>("PaperName", value); }
        }

        [Description("Specifies whether the page orientation is landscape.")]
        [Category("Behavior")]
        [DefaultValue(false)]
        public bool Landscape {
            get { return GetValue<bool>("Landscape"); }
            set { SetValue<bool>("Landscape", value); }
        }

        [Description("Specifies page margins.")]
        [Category("Layout")]
        public System.Drawing.Printing.Margins Margins {
            get { return GetValue<System.Drawing.Printing.Margins>("Margins"); }
            set { SetValue<System.Drawing.Printing.Margins>("Margins", value); }
        }

        [Description("Specifies a custom paper size.")]
        [Category("Layout")]
        public System.Drawing.Size CustomPaperSize {
            get { return GetValue<System.Drawing.Size>("CustomPaperSize"); }
            set { SetValue<System.Drawing.Size>("CustomPaperSize", value); }
        }

        [Description("For internal use.")]
        [Category("Behavior")]
        [DefaultValue("")]
        public string PageHeaderFooter {
            get { return GetValue<string>("PageHeaderFooter"); }
            set { SetValue<string>("PageHeaderFooter", value); }
        }
    }
}
