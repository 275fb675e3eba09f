// Stand-in for the vendor types the node classes name in attributes and nameof(): the model editor's image gallery editor, the node type converter, the abstract-class marker and the layout control's item classes.
using System.ComponentModel;
using System.Drawing.Design;
using System.Globalization;

namespace DevExpress.ExpressApp.Model {
    /// <summary>Marks a model interface that no node is made for directly.</summary>
    [AttributeUsage(AttributeTargets.Interface | AttributeTargets.Class)]
    public sealed class ModelAbstractClassAttribute : Attribute { }
}

namespace DevExpress.ExpressApp.Model.Core {
    /// <summary>Shows a node by its Id.</summary>
    public class ModelNodeConverter : TypeConverter {
        public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType) => destinationType == typeof(string) || base.CanConvertTo(context, destinationType);
        public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType) =>
            destinationType == typeof(string) && value is ModelNode node ? node.Id : base.ConvertTo(context, culture, value, destinationType);
    }
}

namespace DevExpress.ExpressApp.Win.Core.ModelEditor {
    /// <summary>The image picker of the model editor; with no image gallery here it edits nothing.</summary>
    public class ImageGalleryModelEditorControl : UITypeEditor { }
}

namespace DevExpress.XtraLayout {
    public class LayoutGroup { }
    public class SplitterItem { }
    public class TabbedGroup { }
}
