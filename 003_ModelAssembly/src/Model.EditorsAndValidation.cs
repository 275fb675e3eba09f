/*
 * Defines application-model nodes for property-editor registrations, model-editor window and panel
 * settings, and validation. Each class pairs a static Create factory with a static
 * InitializeNodeInfo that declares the node's values, child nodes or list entries on a
 * ModelNodeInfo. The properties then read and write those values through GetValue and SetValue,
 * using the same string keys that were registered. Container nodes such as
 * ModelModelEditorSettings and ModelValidation reach their children through the base indexer and
 * cast them to the matching interface. The one computed default, MaskSettings, passes from the
 * node info through a static forwarder and an instance method into MaskSettingsLogic.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Utils;
using DevExpress.ExpressApp.Validation;
using DevExpress.ExpressApp.Win.SystemModule;
using DevExpress.Persistent.Validation;
using ModelAssembly;
using CIS_Matura_Projekat_2.Module.Rule;
using ProcedureTheState.Module.Win;


// DevExpress.ExpressApp.Editors.IModelRegisteredPropertyEditor
public class ModelRegisteredPropertyEditor : ModelNode, IModelRegisteredPropertyEditor, IModelMaskSettings {
    
    /// <summary>
    /// Builds a node for the given info and id and sets nothing else, so the values this node
    /// exposes are exactly those that InitializeNodeInfo registered.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelRegisteredPropertyEditor(nodeInfo, nodeId);
    }
    
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // The third argument is true only for the three values whose properties carry
        // LocalizableAttribute(true) (DefaultDisplayFormat, DefaultEditMask, MaskSettings). Keep
        // the flag and the attribute in step when adding or changing a localizable value.
        nodeInfo.AddValueInfo("PropertyType", typeof(string), false, false, "", "");
        // The fifth argument, RegisteredTypes, names the value that EditorType is picked from, so
        // the editor types on offer are those in that list. The sixth argument names the type
        // converter as an assembly-qualified string, which is resolved only at run time.
        nodeInfo.AddValueInfo("EditorType", typeof(System.Type), false, false, "RegisteredTypes", "DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        // EditorType gets no literal default. It is computed by a calculator, so an unset
        // EditorType can still read back as non-null.
        nodeInfo.AddDefaultValue("EditorType", new DevExpress.ExpressApp.Model.Core.ModelValuePersistentPathCalculator());
        // This is the only value with the fourth argument set to true. It matches the
        // RegisteredTypes property, which has a getter and no setter.
        nodeInfo.AddValueInfo("RegisteredTypes", typeof(System.Collections.Generic.List<System.Type>), false, true, "", "");
        // Because DefaultDisplayFormat is localizable, a display format such as a date pattern can
        // differ per language.
        nodeInfo.AddValueInfo("DefaultDisplayFormat", typeof(string), true, false, "", "");
        // DefaultEditMask is also localizable, so each language can store its own mask text on the
        // same node.
        nodeInfo.AddValueInfo("DefaultEditMask", typeof(string), true, false, "", "");
        // The mask type is registered as not localizable, so one mask type applies across
        // languages even when the mask text differs. No default is registered for it here, unlike
        // MaskSettings.
        nodeInfo.AddValueInfo("DefaultEditMaskType", typeof(DevExpress.ExpressApp.Editors.EditMaskType), false, false, "", "");
        // The converter name is duplicated in the TypeConverterAttribute on MaskSettings and is
        // pinned to the same assembly version. A mismatch between the two would leave the node
        // info and the property grid using different converters.
        nodeInfo.AddValueInfo("MaskSettings", typeof(string), true, false, "", "DevExpress.ExpressApp.Win.SystemModule.MaskSettingsTypeConverter, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        // The default is computed per node on each read through the static forwarder below. The
        // trailing null is passed as the extra argument of AddDefaultValue.
        nodeInfo.AddDefaultValue("MaskSettings", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMaskSettingsDefaultValue), null);
    }
    
    /// <summary>
    /// The default-value calculator hands over a plain ModelNode, so this static adapter casts it
    /// back. The cast throws InvalidCastException if the calculator is ever attached to a node of
    /// another type.
    /// </summary>
    public static object GetMaskSettingsDefaultValue(ModelNode node) {
        return ((ModelRegisteredPropertyEditor)(node)).GetMaskSettingsDefaultValue();
    }
    
    /// <summary>
    /// The instance method only delegates to MaskSettingsLogic.Get_MaskSettings. That call decides
    /// the default mask when none is stored on this node.
    /// </summary>
    private object GetMaskSettingsDefaultValue() {
        return DevExpress.ExpressApp.Win.SystemModule.MaskSettingsLogic.Get_MaskSettings(this);
    }
    
    /// <summary>
    /// The constructor only forwards to the base node. The class has no fields, and every value
    /// lives in the base node's storage under the keys registered above.
    /// </summary>
    public ModelRegisteredPropertyEditor(ModelNodeInfo nodeInfo, string nodeId) : 
            base(nodeInfo, nodeId) {
    }

    /// <summary>
    /// The string keys passed to GetValue and SetValue must match the names registered in
    /// InitializeNodeInfo exactly. A typo reads and writes an unregistered value instead of the
    /// declared one.
    /// </summary>
    [System.ComponentModel.CategoryAttribute("Data")]
    [System.ComponentModel.DescriptionAttribute("Specifies the data type to which a Property Editor type is assigned via the IModelRegister" +
        "edPropertyEditor.EditorType property.")]
    public string PropertyType {
        get {
            return base.GetValue<string>("PropertyType");
        }
        set {
            // SetValue is called without an explicit type argument, so the type is inferred from
            // the string value. The key has to match the registration, just as it does for the
            // getter.
            base.SetValue("PropertyType", value);
        }
    }
    
    [System.ComponentModel.DescriptionAttribute("Specifies the Property Editor type that will be used for properties of the data type speci" +
        "fied by the IModelRegisteredPropertyEditor.PropertyType property.")]
    [System.ComponentModel.TypeConverterAttribute("DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Ver" +
        "sion=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [System.ComponentModel.CategoryAttribute("Appearance")]
    public System.Type EditorType {
        get {
            // When no EditorType is stored, the read is answered by the persistent path calculator
            // registered in InitializeNodeInfo, not by a literal default.
            return base.GetValue<System.Type>("EditorType");
        }
        set {
            // The stored value is a System.Type. The TypeConverterAttribute above lets the
            // property grid show and accept it as text.
            base.SetValue("EditorType", value);
        }
    }
    
    /// <summary>
    /// This list is read-only through the node. Callers change its contents, not the reference.
    /// </summary>
    public System.Collections.Generic.List<System.Type> RegisteredTypes {
        get {
            return base.GetValue<System.Collections.Generic.List<System.Type>>("RegisteredTypes");
        }
    }
    
    [System.ComponentModel.DescriptionAttribute("Specifies the default display format of a value in the current Property Editor.")]
    [System.ComponentModel.CategoryAttribute("Format")]
    [System.ComponentModel.LocalizableAttribute(true)]
    public string DefaultDisplayFormat {
        get {
            // Reads the display format for the current language, since the value is registered as
            // localizable.
            return base.GetValue<string>("DefaultDisplayFormat");
        }
        set {
            // Writing here stores a value that overrides any format inherited for this property
            // editor.
            base.SetValue("DefaultDisplayFormat", value);
        }
    }
    
    [System.ComponentModel.DescriptionAttribute("Specifies the default edit mask of a value in the current Property Editor.")]
    [System.ComponentModel.CategoryAttribute("Format")]
    [System.ComponentModel.LocalizableAttribute(true)]
    public string DefaultEditMask {
        get {
            // Returns the edit mask stored for the current language.
            return base.GetValue<string>("DefaultEditMask");
        }
        set {
            base.SetValue("DefaultEditMask", value);
        }
    }
    
    [System.ComponentModel.DescriptionAttribute("Specifies the default edit mask type of a value in the current Property Editor.")]
    [System.ComponentModel.CategoryAttribute("Format")]
    public DevExpress.ExpressApp.Editors.EditMaskType DefaultEditMaskType {
        get {
            // The enum value is read through the same key that InitializeNodeInfo registered.
            return base.GetValue<DevExpress.ExpressApp.Editors.EditMaskType>("DefaultEditMaskType");
        }
        set {
            // Stores the mask type, which is kept separately from the mask text in
            // DefaultEditMask.
            base.SetValue("DefaultEditMaskType", value);
        }
    }
    
    /// <summary>
    /// The editor and converter are named by assembly-qualified strings, so they resolve at run
    /// time. A wrong version string surfaces only when the property is edited, not at compile time.
    /// </summary>
    [System.ComponentModel.CategoryAttribute("Format")]
    [System.ComponentModel.LocalizableAttribute(true)]
    [System.ComponentModel.EditorAttribute("DevExpress.ExpressApp.Win.Core.ModelEditor.MaskModelEditorControl, DevExpress.ExpressApp.Win.v" +
        "24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [System.ComponentModel.TypeConverterAttribute("DevExpress.ExpressApp.Win.SystemModule.MaskSettingsTypeConverter, DevExpress.ExpressApp.Win" +
        ".v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    public string MaskSettings {
        get {
            // When nothing is stored, the default calculator registered for MaskSettings supplies
            // the value through GetMaskSettingsDefaultValue.
            return base.GetValue<string>("MaskSettings");
        }
        set {
            // A stored value takes the place of the computed default from MaskSettingsLogic for
            // this node.
            base.SetValue("MaskSettings", value);
        }
    }
}

// DevExpress.ExpressApp.Win.SystemModule.IModelModelEditorSettings
public class ModelModelEditorSettings : ModelNode, IModelModelEditorSettings {
    
    /// <summary>
    /// Builds the editor-settings node. Its six child settings nodes are declared in
    /// InitializeNodeInfo rather than created here.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelModelEditorSettings(nodeInfo, nodeId);
    }
    
    /// <summary>
    /// Each child name registered here is also the indexer key used by the matching accessor below.
    /// Renaming one side without the other makes the cast accessor return null.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // ModelEditorControlSettings holds the editor's splitter, focus and tree-state strings,
        // and the ModelEditorControl accessor reads it back.
        nodeInfo.AddChildInfo("ModelEditorControl", typeof(ModelEditorControlSettings), typeof(IModelModelEditorSettings), true);
        // The search panel settings child, read back through SearchControl.
        nodeInfo.AddChildInfo("SearchControl", typeof(ModelSearchControlSettings), typeof(IModelModelEditorSettings), true);
        // The search controller child keeps its own SelectedNodes value, separate from the one in
        // ModelEditorControl.
        nodeInfo.AddChildInfo("SearchController", typeof(ModelSearchControllerSettings), typeof(IModelModelEditorSettings), true);
        // The MRU edit child keeps its entries in a single Items string.
        nodeInfo.AddChildInfo("MRUEdit", typeof(ModelMRUEditSettings), typeof(IModelModelEditorSettings), true);
        // GridListEditorCustomizationFormSettings and the next child register the same Top, Left,
        // Width and Height values. Each one keeps its own copy because each is a separate node.
        nodeInfo.AddChildInfo("GridListEditorCustomizationForm", typeof(GridListEditorCustomizationFormSettings), typeof(IModelModelEditorSettings), true);
        // The detail-view customization form settings are kept apart from the grid ones above, so
        // the two forms store their positions independently.
        nodeInfo.AddChildInfo("DetailViewCustomizationForm", typeof(DetailViewCustomizationFormSettings), typeof(IModelModelEditorSettings), true);
        // State and MaximizedOnScreen are strings rather than enums or booleans. Any text is
        // accepted when set.
        nodeInfo.AddValueInfo("State", typeof(string), false, false, "", "");
        // Like State, this value is plain text. Turning it into a screen or flag is left to the
        // code that reads it.
        nodeInfo.AddValueInfo("MaximizedOnScreen", typeof(string), false, false, "", "");
        // X, Y, Width and Height hold the window bounds as text. For example, "120" and "80" place
        // the window at x = 120 and y = 80 once parsed.
        nodeInfo.AddValueInfo("X", typeof(string), false, false, "", "");
        // Y pairs with X. Both are stored as text, so a value such as "abc" is accepted here and
        // fails only when it is parsed.
        nodeInfo.AddValueInfo("Y", typeof(string), false, false, "", "");
        // Width and Height complete the window bounds. For example, "800" and "600" describe an
        // 800 by 600 window once parsed.
        nodeInfo.AddValueInfo("Width", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Height", typeof(string), false, false, "", "");
    }
    
    public ModelModelEditorSettings(ModelNodeInfo nodeInfo, string nodeId) : 
            base(nodeInfo, nodeId) {
    }

    /// <summary>
    /// The accessor casts the child node to the interface. A node registered under this name with
    /// another type would throw InvalidCastException here.
    /// </summary>
    public DevExpress.ExpressApp.Win.SystemModule.IModelEditorControlSettings ModelEditorControl {
        get {
            // Looks up the child by the name registered in InitializeNodeInfo, then casts it to
            // the interface the property exposes.
            return ((DevExpress.ExpressApp.Win.SystemModule.IModelEditorControlSettings)(base["ModelEditorControl"]));
        }
    }
    
    public DevExpress.ExpressApp.Win.SystemModule.IModelSearchControlSettings SearchControl {
        get {
            // The same indexer-and-cast pattern applies here. The key "SearchControl" has to match
            // its AddChildInfo name.
            return ((DevExpress.ExpressApp.Win.SystemModule.IModelSearchControlSettings)(base["SearchControl"]));
        }
    }
    
    public DevExpress.ExpressApp.Win.SystemModule.IModelSearchControllerSettings SearchController {
        get {
            // Returns the search controller child. Its SelectedNodes is a different value from the
            // one held by ModelEditorControl.
            return ((DevExpress.ExpressApp.Win.SystemModule.IModelSearchControllerSettings)(base["SearchController"]));
        }
    }
    
    public DevExpress.ExpressApp.Win.SystemModule.IModelMRUEditSettings MRUEdit {
        get {
            // Returns the MRU edit child that holds the Items string.
            return ((DevExpress.ExpressApp.Win.SystemModule.IModelMRUEditSettings)(base["MRUEdit"]));
        }
    }
    
    public DevExpress.ExpressApp.Win.SystemModule.IGridListEditorCustomizationFormSettings GridListEditorCustomizationForm {
        get {
            // The child is created as GridListEditorCustomizationFormSettings, which implements
            // this interface, so the cast succeeds for the registered type.
            return ((DevExpress.ExpressApp.Win.SystemModule.IGridListEditorCustomizationFormSettings)(base["GridListEditorCustomizationForm"]));
        }
    }
    
    public DevExpress.ExpressApp.Win.SystemModule.IDetailViewCustomizationFormSettings DetailViewCustomizationForm {
        get {
            // Returns the detail-view customization form child. It is registered with
            // DetailViewCustomizationFormSettings, which implements this interface.
            return ((DevExpress.ExpressApp.Win.SystemModule.IDetailViewCustomizationFormSettings)(base["DetailViewCustomizationForm"]));
        }
    }
    
    public string State {
        // Returns the stored text as is. No default is registered, so the value holds only what
        // was set or loaded.
        get {
            return base.GetValue<string>("State");
        }
        set {
            base.SetValue("State", value);
        }
    }
    
    public string MaximizedOnScreen {
        get {
            // Returns the screen text stored for the maximized window, with no parsing done here.
            return base.GetValue<string>("MaximizedOnScreen");
        }
        set {
            base.SetValue("MaximizedOnScreen", value);
        }
    }
    
    public string X {
        get {
            // The X coordinate is text, so a culture-specific or malformed number is not caught on
            // read.
            return base.GetValue<string>("X");
        }
        set {
            base.SetValue("X", value);
        }
    }
    
    public string Y {
        get {
            return base.GetValue<string>("Y");
        }
        set {
            base.SetValue("Y", value);
        }
    }
    
    public string Width {
        get {
            // Width is read as text, like the other bounds.
            return base.GetValue<string>("Width");
        }
        set {
            base.SetValue("Width", value);
        }
    }
    
    public string Height {
        get {
            // Height is read as text. It is combined with Width only by the code that applies the
            // window bounds.
            return base.GetValue<string>("Height");
        }
        set {
            base.SetValue("Height", value);
        }
    }
}

// DevExpress.ExpressApp.Win.SystemModule.IModelEditorControlSettings
public class ModelEditorControlSettings : ModelNode, IModelEditorControlSettings {
    
    /// <summary>
    /// Builds the node for the editor control settings. All of its values are declared in
    /// InitializeNodeInfo.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelEditorControlSettings(nodeInfo, nodeId);
    }
    
    /// <summary>
    /// Registers ten string values with no defaults. Each one holds only what was set or loaded, so
    /// a value never written reads back as unset.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // Splitter positions are stored as text, so converting them to pixel offsets is left to
        // the reader.
        nodeInfo.AddValueInfo("SplitterPosition", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("PropertySplitterPosition", typeof(string), false, false, "", "");
        // A visibility flag stored as text, such as "True". No boolean check happens at this
        // level.
        nodeInfo.AddValueInfo("SearchControlVisible", typeof(string), false, false, "", "");
        // FocusedObject identifies the item that had focus, as text written by the editor.
        nodeInfo.AddValueInfo("FocusedObject", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("CurrentAspect", typeof(string), false, false, "", "");
        // GroupSettings and ShowCategories are opaque strings here, and the format is set by the
        // code that writes them.
        nodeInfo.AddValueInfo("GroupSettings", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("ShowCategories", typeof(string), false, false, "", "");
        // The ratio is stored as text, so the culture used when parsing it matters. For instance,
        // "0,5" and "0.5" parse differently across cultures.
        nodeInfo.AddValueInfo("AttributeGridRecordWidthRatio", typeof(string), false, false, "", "");
        // ExpandedNodes and SelectedNodes pack several node references into a single string. The
        // format is decided by the code that writes them.
        nodeInfo.AddValueInfo("ExpandedNodes", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("SelectedNodes", typeof(string), false, false, "", "");
    }
    
    /// <summary>
    /// Forwards to the base node. The class has no fields of its own.
    /// </summary>
    public ModelEditorControlSettings(ModelNodeInfo nodeInfo, string nodeId) : 
            base(nodeInfo, nodeId) {
    }

    public string SplitterPosition {
        get {
            // Reads the splitter position under the key registered above.
            return base.GetValue<string>("SplitterPosition");
        }
        set {
            base.SetValue("SplitterPosition", value);
        }
    }
    
    public string PropertySplitterPosition {
        get {
            // A separate key from SplitterPosition, so the property splitter can be restored on
            // its own.
            return base.GetValue<string>("PropertySplitterPosition");
        }
        set {
            base.SetValue("PropertySplitterPosition", value);
        }
    }
    
    public string SearchControlVisible {
        get {
            // Returns the text as stored. A caller treating it as a boolean has to parse it.
            return base.GetValue<string>("SearchControlVisible");
        }
        set {
            base.SetValue("SearchControlVisible", value);
        }
    }
    
    public string FocusedObject {
        get {
            return base.GetValue<string>("FocusedObject");
        }
        set {
            base.SetValue("FocusedObject", value);
        }
    }
    
    public string CurrentAspect {
        get {
            // Returns the stored aspect text, with no lookup against any language list.
            return base.GetValue<string>("CurrentAspect");
        }
        set {
            base.SetValue("CurrentAspect", value);
        }
    }
    
    public string GroupSettings {
        get {
            return base.GetValue<string>("GroupSettings");
        }
        set {
            base.SetValue("GroupSettings", value);
        }
    }
    
    public string ShowCategories {
        get {
            return base.GetValue<string>("ShowCategories");
        }
        set {
            base.SetValue("ShowCategories", value);
        }
    }
    
    public string AttributeGridRecordWidthRatio {
        get {
            // Returns the raw ratio text. As noted at its registration, parsing it depends on
            // culture.
            return base.GetValue<string>("AttributeGridRecordWidthRatio");
        }
        set {
            base.SetValue("AttributeGridRecordWidthRatio", value);
        }
    }
    
    public string ExpandedNodes {
        get {
            // Returns the packed node list as a single string, to be split by whatever code reads
            // it.
            return base.GetValue<string>("ExpandedNodes");
        }
        set {
            base.SetValue("ExpandedNodes", value);
        }
    }
    
    public string SelectedNodes {
        get {
            // This SelectedNodes belongs to ModelEditorControlSettings and does not share storage
            // with the one in ModelSearchControllerSettings.
            return base.GetValue<string>("SelectedNodes");
        }
        set {
            base.SetValue("SelectedNodes", value);
        }
    }
}

// DevExpress.ExpressApp.Win.SystemModule.IModelSearchControlSettings
public class ModelSearchControlSettings : ModelNode, IModelSearchControlSettings {
    
    /// <summary>
    /// Builds the search panel settings node.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelSearchControlSettings(nodeInfo, nodeId);
    }
    
    /// <summary>
    /// Registers two string values with no defaults. The position and the visibility are both kept
    /// as text.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("SearchSplitterPosition", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("SchemaVisible", typeof(string), false, false, "", "");
    }
    
    public ModelSearchControlSettings(ModelNodeInfo nodeInfo, string nodeId) : 
            base(nodeInfo, nodeId) {
    }

    public string SearchSplitterPosition {
        get {
            // Returns the search splitter position as text.
            return base.GetValue<string>("SearchSplitterPosition");
        }
        set {
            base.SetValue("SearchSplitterPosition", value);
        }
    }
    
    public string SchemaVisible {
        get {
            // Returns the visibility text, for example "True" or "False", without parsing it.
            return base.GetValue<string>("SchemaVisible");
        }
        set {
            base.SetValue("SchemaVisible", value);
        }
    }
}

// DevExpress.ExpressApp.Win.SystemModule.IModelSearchControllerSettings
public class ModelSearchControllerSettings : ModelNode, IModelSearchControllerSettings {
    
    /// <summary>
    /// Builds the search controller settings node.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelSearchControllerSettings(nodeInfo, nodeId);
    }
    
    /// <summary>
    /// Registers a single string value, SelectedNodes, with no default.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("SelectedNodes", typeof(string), false, false, "", "");
    }
    
    public ModelSearchControllerSettings(ModelNodeInfo nodeInfo, string nodeId) : 
            base(nodeInfo, nodeId) {
    }

    public string SelectedNodes {
        get {
            // Returns the packed selection text kept for the search controller.
            return base.GetValue<string>("SelectedNodes");
        }
        set {
            base.SetValue("SelectedNodes", value);
        }
    }
}

// DevExpress.ExpressApp.Win.SystemModule.IModelMRUEditSettings
public class ModelMRUEditSettings : ModelNode, IModelMRUEditSettings {
    
    /// <summary>
    /// Builds the MRU edit settings node.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelMRUEditSettings(nodeInfo, nodeId);
    }
    
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // The whole recent-items list is stored as one string value, so how the items are
        // separated is up to the code that writes it.
        nodeInfo.AddValueInfo("Items", typeof(string), false, false, "", "");
    }
    
    public ModelMRUEditSettings(ModelNodeInfo nodeInfo, string nodeId) : 
            base(nodeInfo, nodeId) {
    }

    public string Items {
        get {
            // Returns the entire packed list. Splitting it into entries happens outside this
            // class.
            return base.GetValue<string>("Items");
        }
        set {
            base.SetValue("Items", value);
        }
    }
}

// DevExpress.ExpressApp.Win.SystemModule.IGridListEditorCustomizationFormSettings
public class GridListEditorCustomizationFormSettings : ModelNode, IGridListEditorCustomizationFormSettings, ICustomizationFormSettings {
    
    /// <summary>
    /// Builds the settings node for the grid list editor's customization form.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new GridListEditorCustomizationFormSettings(nodeInfo, nodeId);
    }
    
    /// <summary>
    /// These registrations duplicate those in CustomizationFormSettings and
    /// DetailViewCustomizationFormSettings. A key added to one must be added to all three for the
    /// shared interface to stay consistent.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("Top", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Left", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Width", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Height", typeof(string), false, false, "", "");
    }
    
    public GridListEditorCustomizationFormSettings(ModelNodeInfo nodeInfo, string nodeId) : 
            base(nodeInfo, nodeId) {
    }

    public string Top {
        get {
            // Top is text. For example, "100" puts the form 100 units from the top once parsed.
            return base.GetValue<string>("Top");
        }
        set {
            base.SetValue("Top", value);
        }
    }
    
    public string Left {
        get {
            // Left is text and pairs with Top to give the form's position.
            return base.GetValue<string>("Left");
        }
        set {
            base.SetValue("Left", value);
        }
    }
    
    public string Width {
        get {
            // Width is read as text, like the other bounds.
            return base.GetValue<string>("Width");
        }
        set {
            base.SetValue("Width", value);
        }
    }
    
    public string Height {
        get {
            return base.GetValue<string>("Height");
        }
        set {
            base.SetValue("Height", value);
        }
    }
}

// DevExpress.ExpressApp.Win.SystemModule.ICustomizationFormSettings
public class CustomizationFormSettings : ModelNode, ICustomizationFormSettings {
    
    /// <summary>
    /// Builds a settings node that registers the same four bounds as the grid and detail-view form
    /// settings.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new CustomizationFormSettings(nodeInfo, nodeId);
    }
    
    /// <summary>
    /// Registers the same four string keys as the other two customization form settings classes, so
    /// all three expose the same ICustomizationFormSettings shape.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("Top", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Left", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Width", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Height", typeof(string), false, false, "", "");
    }
    
    public CustomizationFormSettings(ModelNodeInfo nodeInfo, string nodeId) : 
            base(nodeInfo, nodeId) {
    }

    public string Top {
        get {
            // Returns the top position as stored text.
            return base.GetValue<string>("Top");
        }
        set {
            base.SetValue("Top", value);
        }
    }
    
    public string Left {
        get {
            return base.GetValue<string>("Left");
        }
        set {
            base.SetValue("Left", value);
        }
    }
    
    public string Width {
        get {
            // Width is read back as text with no numeric check.
            return base.GetValue<string>("Width");
        }
        set {
            base.SetValue("Width", value);
        }
    }
    
    public string Height {
        get {
            return base.GetValue<string>("Height");
        }
        set {
            base.SetValue("Height", value);
        }
    }
}

// DevExpress.ExpressApp.Win.SystemModule.IDetailViewCustomizationFormSettings
public class DetailViewCustomizationFormSettings : ModelNode, IDetailViewCustomizationFormSettings, ICustomizationFormSettings {
    
    /// <summary>
    /// Builds the settings node for the detail view's customization form.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new DetailViewCustomizationFormSettings(nodeInfo, nodeId);
    }
    
    /// <summary>
    /// Registers the same four bounds keys as GridListEditorCustomizationFormSettings, but on a
    /// separate node, so the values are kept apart.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("Top", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Left", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Width", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("Height", typeof(string), false, false, "", "");
    }
    
    public DetailViewCustomizationFormSettings(ModelNodeInfo nodeInfo, string nodeId) : 
            base(nodeInfo, nodeId) {
    }

    public string Top {
        get {
            // Returns this form's own top position, which is independent of the grid form's.
            return base.GetValue<string>("Top");
        }
        set {
            base.SetValue("Top", value);
        }
    }
    
    public string Left {
        get {
            return base.GetValue<string>("Left");
        }
        set {
            base.SetValue("Left", value);
        }
    }
    
    public string Width {
        get {
            // Width is stored text, like the other bounds on this node.
            return base.GetValue<string>("Width");
        }
        set {
            base.SetValue("Width", value);
        }
    }
    
    public string Height {
        get {
            return base.GetValue<string>("Height");
        }
        set {
            base.SetValue("Height", value);
        }
    }
}

// DevExpress.ExpressApp.Validation.IModelValidation
public class ModelValidation : ModelNode, IModelValidation {
    
    /// <summary>
    /// Builds the root validation node. Its three children are declared in InitializeNodeInfo.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelValidation(nodeInfo, nodeId);
    }
    
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // The child names must match the indexer keys used in the Rules, Contexts and
        // ErrorMessageTemplates accessors.
        nodeInfo.AddChildInfo("Rules", typeof(ModelValidationRules), typeof(IModelValidation), true);
        // Contexts becomes a ModelValidationContexts child and is read back by the Contexts
        // accessor.
        nodeInfo.AddChildInfo("Contexts", typeof(ModelValidationContexts), typeof(IModelValidation), true);
        // The templates child is typed as ModelValidationDefaultErrorMessageTemplates and is read
        // back through the interface from the Persistent.Validation namespace.
        nodeInfo.AddChildInfo("ErrorMessageTemplates", typeof(ModelValidationDefaultErrorMessageTemplates), typeof(IModelValidation), true);
    }
    
    /// <summary>
    /// Forwards to the base node. The child nodes are reached through the indexer rather than
    /// through fields.
    /// </summary>
    public ModelValidation(ModelNodeInfo nodeInfo, string nodeId) : 
            base(nodeInfo, nodeId) {
    }

    [System.ComponentModel.DescriptionAttribute("Provides access to the Rules node.")]
    public DevExpress.ExpressApp.Validation.IModelValidationRules Rules {
        get {
            // Looks up the Rules child by name and casts it. ModelValidationRules implements
            // IModelValidationRules, so the registered type satisfies the cast.
            return ((DevExpress.ExpressApp.Validation.IModelValidationRules)(base["Rules"]));
        }
    }
    
    [System.ComponentModel.DescriptionAttribute("Provides access to the Contexts node.")]
    public DevExpress.ExpressApp.Validation.IModelValidationContexts Contexts {
        get {
            // The key "Contexts" has to match the AddChildInfo name, or the accessor returns no
            // node.
            return ((DevExpress.ExpressApp.Validation.IModelValidationContexts)(base["Contexts"]));
        }
    }
    
    /// <summary>
    /// ErrorMessageTemplates comes from the Persistent.Validation namespace, unlike Rules and
    /// Contexts. The cast uses that interface.
    /// </summary>
    [System.ComponentModel.DescriptionAttribute("Returns the ErrorMessageTemplates node that defines the default templates for the message" +
        "s displayed when validation rules are broken.")]
    public DevExpress.Persistent.Validation.IModelValidationDefaultErrorMessageTemplates ErrorMessageTemplates {
        get {
            // The cast targets the Persistent.Validation interface, which must match the type
            // registered for this child.
            return ((DevExpress.Persistent.Validation.IModelValidationDefaultErrorMessageTemplates)(base["ErrorMessageTemplates"]));
        }
    }
}

// DevExpress.ExpressApp.Validation.IModelValidationRules
public class ModelValidationRules : ModelNodeList<DevExpress.ExpressApp.Validation.IModelRuleBase>, IModelValidationRules, IModelList<DevExpress.ExpressApp.Validation.IModelRuleBase> {
    
    /// <summary>
    /// Builds the list node that holds the validation rules as typed children.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelValidationRules(nodeInfo, nodeId);
    }
    
    /// <summary>
    /// The registered names are the element names the model stores for each rule. Renaming one
    /// orphans rules already saved under the old name. A rule whose name has no registration here
    /// cannot be created as a typed child of this list.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddListChildInfo("RuleRequiredField", typeof(ModelRuleRequiredField), typeof(IModelValidationRules));
        nodeInfo.AddListChildInfo("RuleFromBoolProperty", typeof(ModelRuleFromBoolProperty), typeof(IModelValidationRules));
        nodeInfo.AddListChildInfo("RuleRange", typeof(ModelRuleRange), typeof(IModelValidationRules));
        nodeInfo.AddListChildInfo("RuleValueComparison", typeof(ModelRuleValueComparison), typeof(IModelValidationRules));
        nodeInfo.AddListChildInfo("RuleStringComparison", typeof(ModelRuleStringComparison), typeof(IModelValidationRules));
        nodeInfo.AddListChildInfo("RuleRegularExpression", typeof(ModelRuleRegularExpression), typeof(IModelValidationRules));
        nodeInfo.AddListChildInfo("RuleCriteria", typeof(ModelRuleCriteria), typeof(IModelValidationRules));
        nodeInfo.AddListChildInfo("RuleObjectExists", typeof(ModelRuleObjectExists), typeof(IModelValidationRules));
        nodeInfo.AddListChildInfo("RuleUniqueValue", typeof(ModelRuleUniqueValue), typeof(IModelValidationRules));
        nodeInfo.AddListChildInfo("RuleIsReferenced", typeof(ModelRuleIsReferenced), typeof(IModelValidationRules));
        nodeInfo.AddListChildInfo("RuleCombinationOfPropertiesIsUnique", typeof(ModelRuleCombinationOfPropertiesIsUnique), typeof(IModelValidationRules));
        nodeInfo.AddListChildInfo("RuleNavigationPermission", typeof(ModelRuleNavigationPermission), typeof(IModelValidationRules));
        nodeInfo.AddListChildInfo("RuleUserNameFormatIsCorrect", typeof(ModelRuleUserNameFormatIsCorrect), typeof(IModelValidationRules));
        // This registration follows the same pattern as the built-in rule types. It maps the
        // IsValidKpiCriteriaCodeRule name to ModelIsValidKpiCriteriaCodeRule.
        nodeInfo.AddListChildInfo("IsValidKpiCriteriaCodeRule", typeof(ModelIsValidKpiCriteriaCodeRule), typeof(IModelValidationRules));
    }
    
    /// <summary>
    /// Forwards to ModelNodeList. The rule entries are created as the registered child types rather
    /// than stored in fields.
    /// </summary>
    public ModelValidationRules(ModelNodeInfo nodeInfo, string nodeId) : 
            base(nodeInfo, nodeId) {
    }
}
