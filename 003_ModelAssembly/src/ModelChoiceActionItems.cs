/*
 * Model-tree nodes for choice-action items. ModelBaseChoiceActionItem and ModelChoiceActionItem
 * each store Caption, ImageName, Shortcut and ToolTip as named values, and ModelChoiceActionItems
 * is the list that holds ModelChoiceActionItem entries. Each class pairs a static Create factory
 * with a static InitializeNodeInfo. InitializeNodeInfo registers the value names, types and
 * defaults that the property accessors later read through GetValue and SetValue, so every string
 * key used in a property must match a name registered there. Caption and ImageName defaults are
 * computed on demand by static calculator methods; each casts the node back to its own class and
 * delegates to ModelNavigationItemDomainLogic. An item owns a ChoiceActionItems list of items, so
 * items can nest inside items.
 */
using System;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.ExpressApp.Win.Core.ModelEditor;

/// <summary>
/// Leaf form of a choice item. It registers the same four values as ModelChoiceActionItem but no
/// ChoiceActionItems child, so it cannot hold sub-items.
/// </summary>
public class ModelBaseChoiceActionItem : ModelNode, IModelBaseChoiceActionItem{
    public ModelBaseChoiceActionItem(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId){ }
    /// <summary>
    /// Static factory that returns a fresh node of this class for the given node info and id.
    /// </summary>
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId){
        return new ModelBaseChoiceActionItem(nodeInfo, nodeId);
    }
    public new static void InitializeNodeInfo(ModelNodeInfo nodeInfo){
        // The third argument is true only for Caption and ToolTip, the two properties marked
        // Localizable(true) below, so keep the two in step when adding a value.
        nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        // Caption has no fixed default. The calculator is evaluated for the specific node, so each
        // item can get its own computed caption.
        nodeInfo.AddDefaultValue("Caption", new ModelValueDefaultCalculator(GetCaptionDefaultValue), null);
        nodeInfo.AddValueInfo("ImageName", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageName", new ModelValueDefaultCalculator(GetImageNameDefaultValue), null);
        // Shortcut is the only value here that is registered with no default at all.
        nodeInfo.AddValueInfo("Shortcut", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("ToolTip", typeof(string), true, false, "", "");
        // The constant empty-string default matches the DefaultValueAttribute("") on the ToolTip
        // property.
        nodeInfo.AddDefaultValue("ToolTip", "");
    }
    /// <summary>
    /// Static entry point in the shape ModelValueDefaultCalculator takes. The cast assumes the
    /// calculator is registered only for this class, as in InitializeNodeInfo above; any other node
    /// type would raise InvalidCastException.
    /// </summary>
    public static object GetCaptionDefaultValue(ModelNode node){
        return ((ModelBaseChoiceActionItem)node).GetCaptionDefaultValue();
    }
    private object GetCaptionDefaultValue(){
        return ModelNavigationItemDomainLogic.Get_Caption(this);
    }
    public static object GetImageNameDefaultValue(ModelNode node){
        return ((ModelBaseChoiceActionItem)node).GetImageNameDefaultValue();
    }
    private object GetImageNameDefaultValue(){
        return ModelNavigationItemDomainLogic.Get_ImageName(this);
    }

    [System.ComponentModel.DescriptionAttribute("Specifies the current Item caption.")]
    [System.ComponentModel.LocalizableAttribute(true)]
    public string Caption {
        // The string key must equal the name registered in InitializeNodeInfo, or the read will
        // not see the registered value or its computed default.
        get { return GetValue<string>("Caption"); }
        set { SetValue("Caption", value); }
    }
    [System.ComponentModel.DescriptionAttribute("Specifies the name of the image that is displayed for the current Item.")]
    [System.ComponentModel.CategoryAttribute("Appearance")]
    [System.ComponentModel.EditorAttribute("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp" +
        ".Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture" +
        "=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string ImageName {
        get { return GetValue<string>("ImageName"); }
        set { SetValue("ImageName", value); }
    }
    [System.ComponentModel.DescriptionAttribute("Specifies the current Item’s shortcut.")]
    public string Shortcut {
        get { return GetValue<string>("Shortcut"); }
        set { SetValue("Shortcut", value); }
    }
    [System.ComponentModel.Editor("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors" +
        ", Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f" +
        "7f11d50a3a")]
    [System.ComponentModel.DescriptionAttribute("Specifies the tooltip text.")]
    [System.ComponentModel.LocalizableAttribute(true)]
    [System.ComponentModel.DefaultValueAttribute("")]
    public string ToolTip {
        get { return GetValue<string>("ToolTip"); }
        set { SetValue("ToolTip", value); }
    }
}
/// <summary>
/// Carries the same values as ModelBaseChoiceActionItem plus a ChoiceActionItems child list, which
/// is what lets items contain sub-items.
/// </summary>
public class ModelChoiceActionItem : ModelNode, IModelChoiceActionItem{
    public ModelChoiceActionItem(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId){ }
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId){
        return new ModelChoiceActionItem(nodeInfo, nodeId);
    }
    public new static void InitializeNodeInfo(ModelNodeInfo nodeInfo){
        // Registers the nested list. Its type, ModelChoiceActionItems, in turn lists
        // ModelChoiceActionItem, which closes the recursion item to list to item.
        nodeInfo.AddChildInfo("ChoiceActionItems", typeof(ModelChoiceActionItems), typeof(IModelChoiceActionItem), false);
        nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("Caption", new ModelValueDefaultCalculator(GetCaptionDefaultValue), null);
        nodeInfo.AddValueInfo("ImageName", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageName", new ModelValueDefaultCalculator(GetImageNameDefaultValue), null);
        nodeInfo.AddValueInfo("Shortcut", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("ToolTip", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("ToolTip", "");
    }
    /// <summary>
    /// This follows the same cast-and-delegate pattern as the base item class. The cast here
    /// targets ModelChoiceActionItem, so the calculators of the two classes cannot be swapped.
    /// </summary>
    public static object GetCaptionDefaultValue(ModelNode node){
        return ((ModelChoiceActionItem)node).GetCaptionDefaultValue();
    }
    private object GetCaptionDefaultValue(){
        return ModelNavigationItemDomainLogic.Get_Caption(this);
    }
    public static object GetImageNameDefaultValue(ModelNode node){
        return ((ModelChoiceActionItem)node).GetImageNameDefaultValue();
    }
    private object GetImageNameDefaultValue(){
        return ModelNavigationItemDomainLogic.Get_ImageName(this);
    }
    [System.ComponentModel.DescriptionAttribute("Provides access to the ChoiceActionItems child node.")]
    public IModelChoiceActionItems ChoiceActionItems {
        // The child is looked up by the name registered with AddChildInfo and cast to the list
        // interface. There is no setter, so the list is read from the node rather than assigned.
        get { return (IModelChoiceActionItems)this["ChoiceActionItems"]; }
    }
    [System.ComponentModel.DescriptionAttribute("Specifies the current Item caption.")]
    [System.ComponentModel.LocalizableAttribute(true)]
    public string Caption {
        get { return GetValue<string>("Caption"); }
        set { SetValue("Caption", value); }
    }
    [System.ComponentModel.DescriptionAttribute("Specifies the name of the image that is displayed for the current Item.")]
    [System.ComponentModel.CategoryAttribute("Appearance")]
    [System.ComponentModel.EditorAttribute("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp" +
        ".Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture" +
        "=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string ImageName {
        get { return GetValue<string>("ImageName"); }
        set { SetValue("ImageName", value); }
    }
    [System.ComponentModel.DescriptionAttribute("Specifies the current Item’s shortcut.")]
    public string Shortcut {
        get { return GetValue<string>("Shortcut"); }
        set { SetValue("Shortcut", value); }
    }
    [System.ComponentModel.Editor("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors" +
        ", Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f" +
        "7f11d50a3a")]
    [System.ComponentModel.DescriptionAttribute("Specifies the tooltip text.")]
    [System.ComponentModel.LocalizableAttribute(true)]
    [System.ComponentModel.DefaultValueAttribute("")]
    public string ToolTip {
        get { return GetValue<string>("ToolTip"); }
        set { SetValue("ToolTip", value); }
    }
}

/// <summary>
/// Holds the nested items of a ModelChoiceActionItem. Entries are typed through the
/// IModelChoiceActionItem generic argument.
/// </summary>
public class ModelChoiceActionItems : ModelNodeList<IModelChoiceActionItem>, IModelChoiceActionItems{
    public ModelChoiceActionItems(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId){ }
    public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId){
        return new ModelChoiceActionItems(nodeInfo, nodeId);
    }
    public new static void InitializeNodeInfo(ModelNodeInfo nodeInfo){
        // Two element names, ChoiceActionItem and Item, map to the same ModelChoiceActionItem
        // type, so entries stored under either name load as the same kind of node.
        nodeInfo.AddListChildInfo("ChoiceActionItem", typeof(ModelChoiceActionItem), typeof(IModelChoiceActionItems));
        nodeInfo.AddListChildInfo("Item", typeof(ModelChoiceActionItem), typeof(IModelChoiceActionItems));
        // QuickAccessItems belongs to the list node itself, not to its items. It is a plain string
        // registered with no default.
        nodeInfo.AddValueInfo("QuickAccessItems", typeof(string), false, false, "", "");
    }
    [System.ComponentModel.DescriptionAttribute("")]
    public string QuickAccessItems {
        get { return GetValue<string>("QuickAccessItems"); }
        set { SetValue("QuickAccessItems", value); }
    }
}
