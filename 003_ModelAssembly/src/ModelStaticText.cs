/*
 * Defines a model node for a static text view item whose four properties live in the base node's
 * value storage, keyed by name, rather than in fields. InitializeNodeInfo registers each key with
 * its type and adds defaults for the two alignments. Create builds instances from that node info.
 * Each property reads and writes through GetValue and SetValue using the same key string.
 */
using System;
using System.ComponentModel;
using System.Xml.Serialization;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Editors;

public class ModelStaticText : ModelNode, IModelStaticText
{
    /// <summary>
    /// Factory that passes both arguments straight to the public constructor.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
    {
        return new ModelStaticText(nodeInfo, nodeId);
    }
    /// <summary>
    /// The key strings registered here must match those used in the property accessors. A key
    /// spelled differently in either place would not refer to the same stored value.
    /// </summary>
    public static new void InitializeNodeInfo(ModelNodeInfo nodeInfo)
    {
        nodeInfo.AddValueInfo("Text", typeof(string), true, false, "", "");
        nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        // Adding layout information
        nodeInfo.AddValueInfo("HorizontalAlign", typeof(StaticHorizontalAlign), false, false, "", "");
        // Keep this default in step with the DefaultValue attribute on HorizontalAlign. The same
        // pairing holds for VerticalAlign with Top.
        nodeInfo.AddDefaultValue("HorizontalAlign", StaticHorizontalAlign.Left);
        nodeInfo.AddValueInfo("VerticalAlign", typeof(StaticVerticalAlign), false, false, "", "");
        nodeInfo.AddDefaultValue("VerticalAlign", StaticVerticalAlign.Top);
    }
    public ModelStaticText(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) { }

    [System.ComponentModel.Description("Specifies the text of the current Static Text View Item.")]
    [System.ComponentModel.EditorAttribute("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [System.ComponentModel.Category("Data")]
    [System.ComponentModel.Localizable(true)]
    public string Text
    {
        get { return GetValue<string>("Text"); }
        set { SetValue<string>("Text", value); }
    }
    [System.ComponentModel.Description("Specifies the caption of the current View Item.")]
    [System.ComponentModel.Localizable(true)]
    public string Caption
    {
        get { return GetValue<string>("Caption"); }
        set { SetValue<string>("Caption", value); }
    }
    [System.ComponentModel.Description("Specifies the horizontal content position within the layout item.")]
    [System.ComponentModel.Category("Appearance")]
    [System.ComponentModel.DefaultValue(StaticHorizontalAlign.Left)]
    public StaticHorizontalAlign HorizontalAlign
    {
        get { return GetValue<StaticHorizontalAlign>("HorizontalAlign"); }
        set { SetValue<StaticHorizontalAlign>("HorizontalAlign", value); }
    }
    [System.ComponentModel.Description("Specifies the vertical content position within the layout item.")]
    [System.ComponentModel.Category("Appearance")]
    [System.ComponentModel.DefaultValue(StaticVerticalAlign.Top)]
    public StaticVerticalAlign VerticalAlign
    {
        // Reads the value stored under the key that InitializeNodeInfo registered with Top as its
        // default.
        get { return GetValue<StaticVerticalAlign>("VerticalAlign"); }
        set { SetValue<StaticVerticalAlign>("VerticalAlign", value); }
    }
}
