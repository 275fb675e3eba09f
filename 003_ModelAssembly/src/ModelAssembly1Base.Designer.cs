using System;
using System.Collections.Generic;
using System.ComponentModel;
using DevExpress.ExpressApp.Utils;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp.Win.Model;

public class ModelBandsLayout : ModelNodeList<IModelBand>, IModelBandsLayout, IModelNode, IModelList<IModelBand>, IList<IModelBand>, ICollection<IModelBand>, IEnumerable<IModelBand>, System.Collections.IEnumerable, IModelBandsLayoutWin {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelBandsLayout(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddListChildInfo("Band", typeof(ModelBand), typeof(IModelBandsLayout));
        nodeInfo.AddListChildInfo("Item", typeof(ModelBand), typeof(IModelBandsLayout));
        nodeInfo.AddValueInfo("Enable", typeof(bool), false, false, "", "");
        nodeInfo.AddValueInfo("AllowChangeBandParent", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("AllowChangeBandParent", false);
        nodeInfo.AddValueInfo("AllowChangeColumnParent", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("AllowChangeColumnParent", false);
        nodeInfo.AddValueInfo("AllowColumnMoving", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("AllowColumnMoving", true);
        nodeInfo.AddValueInfo("AllowBandMoving", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("AllowBandMoving", true);
        nodeInfo.AddValueInfo("ShowBands", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("ShowBands", true);
        nodeInfo.AddValueInfo("ShowColumnHeaders", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("ShowColumnHeaders", true);
        nodeInfo.AddValueInfo("BandPanelRowHeight", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("BandPanelRowHeight", -1);
        nodeInfo.AddValueInfo("MinBandPanelRowCount", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("MinBandPanelRowCount", 1);
        nodeInfo.AddDefaultValue("Index", new ModelValueDefaultCalculator(GetIndexDefaultValue));
    }
    public static object GetIndexDefaultValue(ModelNode node) {
        return ((ModelBandsLayout)(node)).GetIndexDefaultValue();
    }
    private object GetIndexDefaultValue() {
        return ModelBandsLayoutDomainLogic.Get_Index(this);
    }
    public ModelBandsLayout(ModelNodeInfo nodeInfo, String nodeId)
        : base(nodeInfo, nodeId) {
    }
    /// <summary>
    /// An accessor to typed properties of the node object. 
    /// </summary>
    [RefreshPropertiesAttribute(RefreshProperties.All)]
    [DescriptionAttribute(@"Enables bands (logical groups of columns) for the current List View. A band is visually represented by a header displayed above headers of the columns it combines.")]
    public bool Enable {
        get { return this.GetValue<bool>("Enable"); }
        set { this.SetValue<bool>("Enable", value); }
    }
    /// <summary>
    /// An accessor to typed properties of the node object. 
    /// </summary>
    [CategoryAttribute("OptionsCustomization")]
    [DefaultValueAttribute(false)]
    [DescriptionAttribute(@"Specifies if a user can move bands from one parent band to another.")]
    public bool AllowChangeBandParent {
        get { return this.GetValue<bool>("AllowChangeBandParent"); }
        set { this.SetValue<bool>("AllowChangeBandParent", value); }
    }
    /// <summary>
    /// An accessor to typed properties of the node object. 
    /// </summary>
    [CategoryAttribute("OptionsCustomization")]
    [DefaultValueAttribute(false)]
    [DescriptionAttribute(@"Specifies if a user can move columns from one band to another.")]
    public bool AllowChangeColumnParent {
        get { return this.GetValue<bool>("AllowChangeColumnParent"); }
        set { this.SetValue<bool>("AllowChangeColumnParent", value); }
    }
    /// <summary>
    /// An accessor to typed properties of the node object. 
    /// </summary>
    [CategoryAttribute("OptionsCustomization")]
    [DefaultValueAttribute(true)]
    [DescriptionAttribute(@"Specifies if a user can move columns within a band.")]
    public bool AllowColumnMoving {
        get { return this.GetValue<bool>("AllowColumnMoving"); }
        set { this.SetValue<bool>("AllowColumnMoving", value); }
    }
    /// <summary>
    /// An accessor to typed properties of the node object. 
    /// </summary>
    [CategoryAttribute("OptionsCustomization")]
    [DefaultValueAttribute(true)]
    [DescriptionAttribute(@"Specifies if a user can reorder bands.")]
    public bool AllowBandMoving {
        get { return this.GetValue<bool>("AllowBandMoving"); }
        set { this.SetValue<bool>("AllowBandMoving", value); }
    }
    /// <summary>
    /// An accessor to typed properties of the node object. 
    /// </summary>
    [DefaultValueAttribute(true)]
    [CategoryAttribute("OptionsView")]
    [DescriptionAttribute(@"Specifies whether or not band headers are visible.")]
    public bool ShowBands {
        get { return this.GetValue<bool>("ShowBands"); }
        set { this.SetValue<bool>("ShowBands", value); }
    }
    /// <summary>
    /// An accessor to typed properties of the node object. 
    /// </summary>
    [DefaultValueAttribute(true)]
    [CategoryAttribute("OptionsView")]
    [DescriptionAttribute(@"Specifies whether or not column headers are visible.")]
    public bool ShowColumnHeaders {
        get { return this.GetValue<bool>("ShowColumnHeaders"); }
        set { this.SetValue<bool>("ShowColumnHeaders", value); }
    }
    /// <summary>
    /// An accessor to typed properties of the node object. 
    /// </summary>
    [CategoryAttribute("Layout")]
    [DescriptionAttribute(@"Specifies the Band Panel row height. When set to -1, the row height is calculated automatically based on the band header contents.")]
    [DefaultValueAttribute(-1)]
    public int BandPanelRowHeight {
        get { return this.GetValue<int>("BandPanelRowHeight"); }
        set { this.SetValue<int>("BandPanelRowHeight", value); }
    }
    /// <summary>
    /// An accessor to typed properties of the node object. 
    /// </summary>
    [CategoryAttribute("Layout")]
    [DescriptionAttribute(@"Specifies the minimum Band Panel band header panel height in rows.")]
    [DefaultValueAttribute(1)]
    public int MinBandPanelRowCount {
        get { return this.GetValue<int>("MinBandPanelRowCount"); }
        set { this.SetValue<int>("MinBandPanelRowCount", value); }
    }
}
public class ModelBand : ModelNode, IModelBand, IModelBandedLayoutItem, IModelLayoutElement, IModelNode, IModelBandWin {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelBand(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("Caption", typeof(String), true, false, "", "");
        nodeInfo.AddDefaultValue("Caption", new ModelValueDefaultCalculator(GetCaptionDefaultValue));
        nodeInfo.AddValueInfo("OwnerBand", typeof(IModelBand), false, false, "Bands", "");
        nodeInfo.AddDefaultValue("OwnerBand", new ModelValuePersistentPathCalculator());
        nodeInfo.AddValueInfo("Bands", typeof(IModelList<IModelBand>), false, true, "", "");
        nodeInfo.AddDefaultValue("Bands", new ModelValueDefaultCalculator(GetBandsDefaultValue));
        nodeInfo.AddValueInfo("AutoFillDown", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("AutoFillDown", true);
    }
    public static object GetCaptionDefaultValue(ModelNode node) {
        return ((ModelBand)(node)).GetCaptionDefaultValue();
    }
    public static object GetBandsDefaultValue(ModelNode node) {
        return ((ModelBand)(node)).GetBandsDefaultValue();
    }
    private object GetCaptionDefaultValue() {
        return ModelBandDomainLogic.Get_Caption(this);
    }
    private object GetBandsDefaultValue() {
        return ModelBandedLayoutItemDomainLogic.Get_Bands(this);
    }
    public ModelBand(ModelNodeInfo nodeInfo, String nodeId)
        : base(nodeInfo, nodeId) {
    }
    /// <summary>
    /// An accessor to typed properties of the node object. 
    /// </summary>
    [DescriptionAttribute(@"Specifies the band caption.")]
    [LocalizableAttribute(true)]
    public String Caption {
        get { return this.GetValue<String>("Caption"); }
        set { this.SetValue<String>("Caption", value); }
    }
    /// <summary>
    /// An accessor to typed properties of the node object. 
    /// </summary>
    public IModelBand OwnerBand {
        get { return this.GetValue<IModelBand>("OwnerBand"); }
        set { this.SetValue<IModelBand>("OwnerBand", value); }
    }
    /// <summary>
    /// An accessor to typed properties of the node object. 
    /// </summary>
    public IModelList<IModelBand> Bands {
        get { return this.GetValue<IModelList<IModelBand>>("Bands"); }
    }
    /// <summary>
    /// An accessor to typed properties of the node object. 
    /// </summary>
    [CategoryAttribute("Layout")]
    [DescriptionAttribute(@"Specifies whether or not a Band Header should be automatically stretched to fill the empty space below it.")]
    [DefaultValueAttribute(true)]
    public bool AutoFillDown {
        get { return this.GetValue<bool>("AutoFillDown"); }
        set { this.SetValue<bool>("AutoFillDown", value); }
    }
}
