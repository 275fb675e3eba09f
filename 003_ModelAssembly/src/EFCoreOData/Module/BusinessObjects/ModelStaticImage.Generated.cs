/*
 * Describes a static image view item in the application model: the image name, a size mode,
 * explicit SVG width and height, a caption, and horizontal and vertical alignment.
 * InitializeNodeInfo declares these values by name with plain types; only the two alignment values
 * get defaults, both the NotSet constant, and no calculators or domain logic are involved. The
 * properties are typed wrappers over GetValue and SetValue with those same names.
 */
namespace EFCoreOData.Module.BusinessObjects {
    using System;
    
    
    public class ModelStaticImage : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.Model.IModelStaticImage, DevExpress.ExpressApp.Model.IModelViewItem, DevExpress.ExpressApp.Model.IModelNode, DevExpress.ExpressApp.Model.ISupportControlAlignment {
        
        public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) {
            // Factory for the (nodeInfo, nodeId) creation signature; it only runs the constructor.
            return new ModelStaticImage(nodeInfo, nodeId);
        }
        
        public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
            // ImageName, SizeMode and both SVG sizes are declared with no AddDefaultValue entry.
            nodeInfo.AddValueInfo("ImageName", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("SizeMode", typeof(DevExpress.Persistent.Base.ImageSizeMode), false, false, "", "");
            // Width and height are plain int values; this class sets no range, so zero or negative
            // numbers are accepted as given.
            nodeInfo.AddValueInfo("SvgImageWidth", typeof(int), false, false, "", "");
            nodeInfo.AddValueInfo("SvgImageHeight", typeof(int), false, false, "", "");
            // Caption is the only value here with the localizable flag set, matching its
            // Localizable(true) attribute.
            nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
            nodeInfo.AddValueInfo("HorizontalAlign", typeof(DevExpress.ExpressApp.Editors.StaticHorizontalAlign), false, false, "", "");
            // NotSet here repeats the DefaultValueAttribute on HorizontalAlign; both must change
            // together.
            nodeInfo.AddDefaultValue("HorizontalAlign", DevExpress.ExpressApp.Editors.StaticHorizontalAlign.NotSet);
            nodeInfo.AddValueInfo("VerticalAlign", typeof(DevExpress.ExpressApp.Editors.StaticVerticalAlign), false, false, "", "");
            // Same pairing for VerticalAlign and its DefaultValueAttribute.
            nodeInfo.AddDefaultValue("VerticalAlign", DevExpress.ExpressApp.Editors.StaticVerticalAlign.NotSet);
        }
        
        /// <summary>
        /// Only the base constructor runs, so a new node's values come from later assignments or
        /// the NotSet alignment defaults.
        /// </summary>
        public ModelStaticImage(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : 
                base(nodeInfo, nodeId) {
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the name of the image that is displayed as a Static Image.")]
        [System.ComponentModel.CategoryAttribute("Data")]
        [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.Express" +
            "App.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49" +
            "a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral" +
            ", PublicKeyToken=b03f5f7f11d50a3a")]
        public string ImageName {
            get {
                // The Editor attribute gives the image-gallery editor and its base type as
                // assembly-qualified strings, resolved by name only when a designer requests an
                // editor.
                return this.GetValue<string>("ImageName");
            }
            set {
                this.SetValue<string>("ImageName", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the mode for display of the current Static Image.")]
        [System.ComponentModel.CategoryAttribute("Behavior")]
        public DevExpress.Persistent.Base.ImageSizeMode SizeMode {
            get {
                // SizeMode is declared without a default, so this class does not set its initial
                // value.
                return this.GetValue<DevExpress.Persistent.Base.ImageSizeMode>("SizeMode");
            }
            set {
                this.SetValue<DevExpress.Persistent.Base.ImageSizeMode>("SizeMode", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies SVG image width.")]
        [System.ComponentModel.CategoryAttribute("Behavior")]
        public int SvgImageWidth {
            get {
                // Getter and setter use the "SvgImageWidth" key; any typo here would address a
                // value the node info never declared.
                return this.GetValue<int>("SvgImageWidth");
            }
            set {
                // Stores the value without checking it against SvgImageHeight or the image's size.
                this.SetValue<int>("SvgImageWidth", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies SVG image height.")]
        [System.ComponentModel.CategoryAttribute("Behavior")]
        public int SvgImageHeight {
            get {
                return this.GetValue<int>("SvgImageHeight");
            }
            set {
                // Like the width setter, this stores the value with no validation.
                this.SetValue<int>("SvgImageHeight", value);
            }
        }

        [System.ComponentModel.Localizable(true)]
        [System.ComponentModel.DescriptionAttribute("Specifies the caption of the current View Item.")]
        public string Caption {
            get {
                return this.GetValue<string>("Caption");
            }
            set {
                this.SetValue<string>("Caption", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the horizontal content position within the layout item.")]
        [System.ComponentModel.DefaultValueAttribute(DevExpress.ExpressApp.Editors.StaticHorizontalAlign.NotSet)]
        [System.ComponentModel.CategoryAttribute("Appearance")]
        public DevExpress.ExpressApp.Editors.StaticHorizontalAlign HorizontalAlign {
            get {
                // Reads the alignment whose declared default is NotSet.
                return this.GetValue<DevExpress.ExpressApp.Editors.StaticHorizontalAlign>("HorizontalAlign");
            }
            set {
                this.SetValue<DevExpress.ExpressApp.Editors.StaticHorizontalAlign>("HorizontalAlign", value);
            }
        }
        
        [System.ComponentModel.DescriptionAttribute("Specifies the vertical content position within the layout item.")]
        [System.ComponentModel.DefaultValueAttribute(DevExpress.ExpressApp.Editors.StaticVerticalAlign.NotSet)]
        [System.ComponentModel.CategoryAttribute("Appearance")]
        public DevExpress.ExpressApp.Editors.StaticVerticalAlign VerticalAlign {
            get {
                // Reads the vertical alignment, whose declared default is also NotSet.
                return this.GetValue<DevExpress.ExpressApp.Editors.StaticVerticalAlign>("VerticalAlign");
            }
            set {
                this.SetValue<DevExpress.ExpressApp.Editors.StaticVerticalAlign>("VerticalAlign", value);
            }
        }
    }
}
