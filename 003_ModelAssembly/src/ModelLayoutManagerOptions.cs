/*
 * Holds the Windows layout manager options of an application model as a node that stores its
 * values by string key instead of in fields. Create builds an instance for a given node info and
 * id. InitializeNodeInfo registers each key's type and default on that node info. Every property
 * then reads and writes its value through GetValue and SetValue with the same key. As a result,
 * the key strings, types and defaults must agree in three places: the registration, the property
 * accessors and each property's DefaultValue attribute.
 */
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.XtraLayout;
using DevExpress.Utils;
using DevExpress.ExpressApp.Utils;
using System.ComponentModel;
using DevExpress.ExpressApp.Validation;
using DevExpress.ExpressApp.Utils.Controls;
using DevExpress.ExpressApp.Win.SystemModule;
using DevExpress.Persistent.Base;

/// <summary>
/// Serves both the Windows layout options interface and the validation options interface with one
/// set of properties, so a single node answers to either view of the model.
/// </summary>
public class ModelLayoutManagerOptions : ModelNode, IModelWinLayoutManagerOptions,
                                         IModelLayoutManagerOptionsValidation {
    /// <summary>
    /// Factory matching the constructor's signature; it only forwards its arguments, so any
    /// per-node setup belongs in InitializeNodeInfo or the constructor rather than here.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelLayoutManagerOptions(nodeInfo, nodeId);
    }

    /// <summary>
    /// Values are registered in pairs: AddValueInfo declares a key and its type, then
    /// AddDefaultValue supplies the default for that same key. A property whose key has no matching
    /// pair here has no registered type or default on the node info.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // The third argument is true only here and for RequiredFieldMark, the two string values,
        // which are also the only properties marked Localizable.
        nodeInfo.AddValueInfo("CaptionColon", typeof(string), true, false, "", "");
        // Must equal the DefaultValue attribute on CaptionColon; changing one without the other
        // leaves the two declared defaults disagreeing.
        nodeInfo.AddDefaultValue("CaptionColon", ":");
        nodeInfo.AddValueInfo("EnableCaptionColon", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("EnableCaptionColon", true);
        nodeInfo.AddValueInfo("CaptionLocation", typeof(Locations), false, false, "", "");
        nodeInfo.AddDefaultValue("CaptionLocation", Locations.Left);
        nodeInfo.AddValueInfo("CaptionHorizontalAlignment", typeof(HorzAlignment), false, false, "", "");
        nodeInfo.AddDefaultValue("CaptionHorizontalAlignment", HorzAlignment.Default);
        nodeInfo.AddValueInfo("CaptionVerticalAlignment", typeof(VertAlignment), false, false, "", "");
        nodeInfo.AddDefaultValue("CaptionVerticalAlignment", VertAlignment.Default);
        nodeInfo.AddValueInfo("CaptionWordWrap", typeof(WordWrap), false, false, "", "");
        nodeInfo.AddDefaultValue("CaptionWordWrap", WordWrap.Default);
        nodeInfo.AddValueInfo("EnableLayoutGroupImages", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("EnableLayoutGroupImages", true);
        // Second string value, registered the same way as CaptionColon, with an empty string as
        // its default in both this call and the property's attribute.
        nodeInfo.AddValueInfo("RequiredFieldMark", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("RequiredFieldMark", "");
        // The spacing defaults are plain integers, for example 4 between items vertically against
        // 10 horizontally. Nothing in this class restricts their range, so negative or very large
        // values are stored as given.
        nodeInfo.AddValueInfo("ItemToItemVerticalDistance", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("ItemToItemVerticalDistance", 4);
        nodeInfo.AddValueInfo("ItemToItemHorizontalDistance", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("ItemToItemHorizontalDistance", 10);
        nodeInfo.AddValueInfo("ItemToBorderVerticalDistance", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("ItemToBorderVerticalDistance", 10);
        nodeInfo.AddValueInfo("ItemToBorderHorizontalDistance", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("ItemToBorderHorizontalDistance", 10);
        nodeInfo.AddValueInfo("InvisibleGroupVerticalDistance", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("InvisibleGroupVerticalDistance", 10);
        nodeInfo.AddValueInfo("ItemToTabBorderDistance", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("ItemToTabBorderDistance", 2);
        nodeInfo.AddValueInfo("TextToControlDistance", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("TextToControlDistance", 5);
        // Both text alignment modes default to the enum member named UseParentOptions; the
        // attributes on the matching properties repeat that member.
        nodeInfo.AddValueInfo("TextAlignModeItem", typeof(TextAlignModeItem), false, false, "", "");
        nodeInfo.AddDefaultValue("TextAlignModeItem", TextAlignModeItem.UseParentOptions);
        nodeInfo.AddValueInfo("TextAlignModeGroup", typeof(TextAlignModeGroup), false, false, "", "");
        nodeInfo.AddDefaultValue("TextAlignModeGroup", TextAlignModeGroup.UseParentOptions);
        nodeInfo.AddValueInfo("GroupStyle", typeof(GroupStyle), false, false, "", "");
        nodeInfo.AddDefaultValue("GroupStyle", GroupStyle.Default);
    }
    /// <summary>
    /// Passes node info and id straight to ModelNode; the class keeps no fields, and every value is
    /// held by the base through GetValue and SetValue.
    /// </summary>
    public ModelLayoutManagerOptions(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }
    [Category("Layout")]
    [Description("Specifies a string used to separate layout items and their captions.")]
    [DefaultValue(":")]
    [Localizable(true)]
    public string CaptionColon {
        // The key must match the registration in InitializeNodeInfo exactly; because it is a plain
        // string, a typo is not caught at compile time.
        get { return GetValue<string>("CaptionColon"); }
        set { SetValue<string>("CaptionColon",value); }
    }
    [Category("Layout")]
    [Description("Specifies whether a colon is used in captions displayed for View Items.")]
    [DefaultValue(true)]
    public bool EnableCaptionColon {
        // Same key pattern as CaptionColon, typed as bool to match its registration.
        get { return GetValue<bool>("EnableCaptionColon"); }
        set { SetValue<bool>("EnableCaptionColon", value); }
    }
    [Category("Layout")]
    [Description("Specifies the default layout group and item caption location.")]
    [DefaultValue(Locations.Left)]
    public Locations CaptionLocation {
        // The generic type argument must be the same type registered for this key, Locations, or
        // the read and write use a type the node info does not declare.
        get { return GetValue<Locations>("CaptionLocation"); }
        set { SetValue<Locations>("CaptionLocation", value); }
    }
    [Category("Layout")]
    [Description("Specifies the default horizontal alignment of the layout group and item captions.")]
    [DefaultValue(HorzAlignment.Default)]
    public HorzAlignment CaptionHorizontalAlignment {
        get { return GetValue<HorzAlignment>("CaptionHorizontalAlignment"); }
        set { SetValue<HorzAlignment>("CaptionHorizontalAlignment", value); }
    }
    [Category("Layout")]
    [Description("Specifies the default vertical alignment of layout group and item captions.")]
    [DefaultValue(VertAlignment.Default)]
    public VertAlignment CaptionVerticalAlignment {
        get { return GetValue<VertAlignment>("CaptionVerticalAlignment"); }
        set { SetValue<VertAlignment>("CaptionVerticalAlignment", value); }
    }
    [Category("Layout")]
    [Description("Specifies the default layout group and item captions wrapping mode.")]
    [DefaultValue(WordWrap.Default)]
    public WordWrap CaptionWordWrap {
        get { return GetValue<WordWrap>("CaptionWordWrap"); }
        set { SetValue<WordWrap>("CaptionWordWrap", value); }
    }
    /// <summary>
    /// This is the only property placed in the Behavior category; all the others in this class use
    /// Layout.
    /// </summary>
    [Category("Behavior")]
    [Description("Specifies whether images should be displayed for tabbed layout groups in a Detail View.")]
    [DefaultValue(true)]
    public bool EnableLayoutGroupImages {
        get { return GetValue<bool>("EnableLayoutGroupImages"); }
        set { SetValue<bool>("EnableLayoutGroupImages", value); }
    }
    [Category("Layout")]
    [Description("Specifies a string appended to an editor label when there is a validation rule demanding that a property should have a value.")]
    [DefaultValue("")]
    [Localizable(true)]
    public string RequiredFieldMark {
        // Reads and writes the second localizable string; its accessors follow the same key rule
        // as CaptionColon.
        get { return GetValue<string>("RequiredFieldMark"); }
        set { SetValue<string>("RequiredFieldMark", value); }
    }
    /// <summary>
    /// This and the following distance properties each pair an int DefaultValue attribute with the
    /// AddDefaultValue call for the same key; for example, this one uses 4 in both places.
    /// </summary>
    [DefaultValue(4)]
    [Description("Specifies the vertical spacing between adjacent Layout Items.")]
    [Category("Layout")]
    public int ItemToItemVerticalDistance {
        get { return GetValue<int>("ItemToItemVerticalDistance"); }
        set { SetValue<int>("ItemToItemVerticalDistance", value); }
    }
    [DefaultValue(10)]
    [Description("Specifies the horizontal spacing between adjacent Layout Items.")]
    [Category("Layout")]
    public int ItemToItemHorizontalDistance {
        get { return GetValue<int>("ItemToItemHorizontalDistance"); }
        set { SetValue<int>("ItemToItemHorizontalDistance", value); }
    }
    [DefaultValue(10)]
    [Description("Specifies the vertical indents between the following layout elements:")]
    [Category("Layout")]
    public int ItemToBorderVerticalDistance {
        get { return GetValue<int>("ItemToBorderVerticalDistance"); }
        set { SetValue<int>("ItemToBorderVerticalDistance", value); }
    }
    [DefaultValue(10)]
    [Description("Specifies the horizontal indents between the following layout elements:")]
    [Category("Layout")]
    public int ItemToBorderHorizontalDistance {
        get { return GetValue<int>("ItemToBorderHorizontalDistance"); }
        set { SetValue<int>("ItemToBorderHorizontalDistance", value); }
    }
    [DefaultValue(10)]
    [Description("Specifies the vertical spacing that separates a Layout Group with hidden text from regular Layout Groups.")]
    [Category("Layout")]
    public int InvisibleGroupVerticalDistance {
        get { return GetValue<int>("InvisibleGroupVerticalDistance"); }
        set { SetValue<int>("InvisibleGroupVerticalDistance", value); }
    }
    /// <summary>
    /// The default of 2 is the smallest of the registered distances, and it appears in both this
    /// attribute and InitializeNodeInfo.
    /// </summary>
    [DefaultValue(2)]
    [Description("Specifies the indents between a tabbed group’s edges and Layout Items contained in the group’s tabbed pages.")]
    [Category("Layout")]
    public int ItemToTabBorderDistance {
        get { return GetValue<int>("ItemToTabBorderDistance"); }
        set { SetValue<int>("ItemToTabBorderDistance", value); }
    }
    /// <summary>
    /// The default of 5 is declared in both this attribute and the registration call.
    /// </summary>
    [DefaultValue(5)]
    [Description("Specifies the distance between the text regions of layout items and the corresponding controls.")]
    [Category("Layout")]
    public int TextToControlDistance {
        get { return GetValue<int>("TextToControlDistance"); }
        set { SetValue<int>("TextToControlDistance", value); }
    }
    /// <summary>
    /// The property shares its name with its enum type. C# still resolves TextAlignModeItem in the
    /// attribute and the type arguments to the enum, because the property's type has the same name
    /// as the property.
    /// </summary>
    [DefaultValue(TextAlignModeItem.UseParentOptions)]
    [Description("Specifies the default alignment settings of layout items’ controls.")]
    [Category("Layout")]
    public TextAlignModeItem TextAlignModeItem {
        get { return GetValue<TextAlignModeItem>("TextAlignModeItem"); }
        set { SetValue<TextAlignModeItem>("TextAlignModeItem", value); }
    }
    /// <summary>
    /// Same name-sharing as TextAlignModeItem, resolved the same way for TextAlignModeGroup.
    /// </summary>
    [DefaultValue(TextAlignModeGroup.UseParentOptions)]
    [Description("Specifies the default alignment settings of the controls displayed in layout groups.")]
    [Category("Layout")]
    public TextAlignModeGroup TextAlignModeGroup {
        get { return GetValue<TextAlignModeGroup>("TextAlignModeGroup"); }
        set { SetValue<TextAlignModeGroup>("TextAlignModeGroup", value); }
    }
    /// <summary>
    /// Also shares its name with its enum type, and its accessors use the same key pattern as the
    /// others.
    /// </summary>
    [Category("Layout")]
    [DefaultValue(GroupStyle.Default)]
    [Description("")]
    public GroupStyle GroupStyle {
        get {
            return GetValue<GroupStyle>("GroupStyle");
        }
        set {
           SetValue<GroupStyle>("GroupStyle",value);
        }
    }
}
