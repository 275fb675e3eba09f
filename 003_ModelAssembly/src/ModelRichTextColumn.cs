/*
 * Describes one rich-text column node of the application model. Its settings are stored as named
 * values on the ModelNode base and read back through typed properties. InitializeNodeInfo
 * registers those names with their types, flags and default sources, and Create builds an instance
 * from node info and an id. When a value has not been stored, its default comes from a pair of
 * calculators: a static one and a private instance one. These either delegate to a DevExpress
 * domain-logic helper or copy the matching setting from the column's ModelMember. Because so many
 * defaults read ModelMember, resolving it is the first step of those reads, and its own default
 * comes from the logic field.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using DevExpress.Data;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Editors;
using DevExpress.Persistent.Base;
using DevExpress.ExpressApp.Office.Win;
using Test1.Utilities.EditModelOptions;

/// <summary>
/// One set of properties implements this whole list of model interfaces, so a single property
/// usually satisfies several of them at once. Only Index and MemberInfo of IModelColumn are
/// implemented explicitly. No property keeps its value in a field. Each getter and setter passes
/// the string name registered in InitializeNodeInfo to the base storage, so the two spellings must
/// match when a property is added or renamed.
/// </summary>
public class ModelRichTextColumn : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.Office.Win.IModelRichTextColumn, DevExpress.ExpressApp.Model.IModelColumn, DevExpress.ExpressApp.Model.IModelMemberViewItem, DevExpress.ExpressApp.Model.IModelNode, DevExpress.ExpressApp.Model.IModelCommonMemberViewItem, DevExpress.ExpressApp.Model.IModelToolTip, DevExpress.ExpressApp.Model.IModelLayoutElement, DevExpress.ExpressApp.Model.IModelBandedColumn, DevExpress.ExpressApp.Model.IModelBandedLayoutItem, DevExpress.ExpressApp.Win.Model.IModelBandedColumnWin, DevExpress.ExpressApp.Win.SystemModule.IModelColumnWin, DevExpress.ExpressApp.TreeListEditors.Win.IModelColumnTreeListWin, DevExpress.ExpressApp.SystemModule.IModelPropertyEditorLinkView, DevExpress.ExpressApp.Model.IModelToolTipOptions, DevExpress.ExpressApp.Win.SystemModule.IModelMaskSettings
{
    /// <summary>
    /// Each node holds its own helper. Its instance method Get_ModelMember supplies the ModelMember
    /// default. It is the only domain-logic object kept as a field; every other helper below is
    /// called through the class name.
    /// </summary>
    private DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic logic = new DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic();
    /// <summary>
    /// Factory with the same parameters as the constructor. It only forwards both arguments, so any
    /// setup placed in the constructor also applies to nodes built through here.
    /// </summary>
    public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) { return new ModelRichTextColumn(nodeInfo, nodeId); }
    /// <summary>
    /// Builds the node's schema on the given ModelNodeInfo, mostly as one AddValueInfo call
    /// followed where needed by AddDefaultValue. The third flag of AddValueInfo is true for exactly
    /// the values whose properties carry [Localizable(true)] below. The fourth flag is true for
    /// exactly those exposed with a getter only. A default is a constant object, a
    /// ModelValueDefaultCalculator wrapping one of the static Get...DefaultValue methods, or a
    /// ModelValuePersistentPathCalculator.
    /// </summary>
    public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
        // CustomHeight gets no default constant or calculator. The same holds for PropertyName,
        // RowIndex, the three group-summary values and AllNodesSummary further down.
        nodeInfo.AddValueInfo("CustomHeight", typeof(int), false, false, "", "");
        nodeInfo.AddValueInfo("Width", typeof(int), false, false, "", "");
        // The last argument of AddDefaultValue is null for calculators that delegate to a
        // domain-logic helper. It is "ModelMember" for exactly those whose bodies read
        // this.ModelMember, so the tag and the body must agree whenever a calculator is rewritten.
        nodeInfo.AddDefaultValue("Width", new ModelValueDefaultCalculator(GetWidthDefaultValue), null);
        nodeInfo.AddValueInfo("SortOrder", typeof(ColumnSortOrder), false, false, "", "");
        // SortOrder, SortIndex and GroupIndex get constant defaults: None, -1 and -1. These are
        // the same values their [DefaultValue] attributes declare on the properties, and
        // BandColumnRowCount below follows the same pattern with 1.
        nodeInfo.AddDefaultValue("SortOrder", ColumnSortOrder.None);
        nodeInfo.AddValueInfo("SortIndex", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("SortIndex", -1);
        nodeInfo.AddValueInfo("GroupIndex", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("GroupIndex", -1);
        nodeInfo.AddValueInfo("GroupInterval", typeof(DevExpress.ExpressApp.Model.GroupInterval), false, false, "", "");
        // GroupInterval's unset value is computed by ModelColumnDomainLogic.Get_GroupInterval from
        // this column rather than taken from a constant.
        nodeInfo.AddDefaultValue("GroupInterval", new ModelValueDefaultCalculator(GetGroupIntervalDefaultValue), null);
        // Summary is a child node, not a value. It is registered with the concrete class
        // ModelColumnSummary and the IModelColumn interface, and the Summary property reaches it
        // through the node indexer.
        nodeInfo.AddChildInfo("Summary", typeof(ModelColumnSummary), typeof(DevExpress.ExpressApp.Model.IModelColumn), true);
        // FieldName, ModelMember, Views and ParentView all set the fourth flag and have no setter
        // in the class, so their values come from the calculators registered next to them.
        nodeInfo.AddValueInfo("FieldName", typeof(string), false, true, "", "");
        nodeInfo.AddDefaultValue("FieldName", new ModelValueDefaultCalculator(GetFieldNameDefaultValue), null);
        nodeInfo.AddValueInfo("ModelMember", typeof(DevExpress.ExpressApp.Model.IModelMember), false, true, "", "");
        // The only default computed through the logic field. Every calculator tagged "ModelMember"
        // below reads this result whenever ModelMember has no stored value.
        nodeInfo.AddDefaultValue("ModelMember", new ModelValueDefaultCalculator(GetModelMemberDefaultValue), null);
        nodeInfo.AddValueInfo("DataSourceProperty", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("DataSourceProperty", new ModelValueDefaultCalculator(GetDataSourcePropertyDefaultValue), null);
        nodeInfo.AddValueInfo("DataSourceCriteriaProperty", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("DataSourceCriteriaProperty", new ModelValueDefaultCalculator(GetDataSourceCriteriaPropertyDefaultValue), null);
        nodeInfo.AddValueInfo("PropertyName", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("MaxLength", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("MaxLength", new ModelValueDefaultCalculator(GetMaxLengthDefaultValue), null);
        nodeInfo.AddValueInfo("Views", typeof(DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelView>), false, true, "", "");
        nodeInfo.AddDefaultValue("Views", new ModelValueDefaultCalculator(GetViewsDefaultValue), null);
        // View names Views as its fifth argument, pairing a settable single value with the
        // getter-only list from GetViewsDefaultValue. PropertyEditorType with PropertyEditorTypes,
        // OwnerBand with Bands and LinkView with LinkViews are paired the same way.
        nodeInfo.AddValueInfo("View", typeof(DevExpress.ExpressApp.Model.IModelView), false, false, "Views", "");
        // View gets a persistent-path calculator with no inner calculator, as OwnerBand does.
        // PropertyEditorType and LinkView instead pass one that wraps their own default
        // calculator.
        nodeInfo.AddDefaultValue("View", new ModelValuePersistentPathCalculator());
        nodeInfo.AddValueInfo("ParentView", typeof(DevExpress.ExpressApp.Model.IModelView), false, true, "", "");
        nodeInfo.AddDefaultValue("ParentView", new ModelValueDefaultCalculator(GetParentViewDefaultValue), null);
        nodeInfo.AddValueInfo("ImageEditorCustomHeight", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageEditorCustomHeight", new ModelValueDefaultCalculator(GetImageEditorCustomHeightDefaultValue), null);
        nodeInfo.AddValueInfo("ImageEditorMode", typeof(DevExpress.Persistent.Base.ImageEditorMode), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageEditorMode", new ModelValueDefaultCalculator(GetImageEditorModeDefaultValue), null);
        nodeInfo.AddValueInfo("ImageEditorFixedWidth", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageEditorFixedWidth", new ModelValueDefaultCalculator(GetImageEditorFixedWidthDefaultValue), null);
        nodeInfo.AddValueInfo("ImageEditorFixedHeight", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageEditorFixedHeight", new ModelValueDefaultCalculator(GetImageEditorFixedHeightDefaultValue), null);
        // From EditMask onward most defaults are copied from the member. Each calculator reads
        // ModelMember as IModelCommonMemberViewItem, so the column shows the member's setting
        // until the column stores its own.
        nodeInfo.AddValueInfo("EditMask", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("EditMask", new ModelValueDefaultCalculator(GetEditMaskDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("EditMaskType", typeof(DevExpress.ExpressApp.Editors.EditMaskType), false, false, "", "");
        nodeInfo.AddDefaultValue("EditMaskType", new ModelValueDefaultCalculator(GetEditMaskTypeDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("IsPassword", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("IsPassword", new ModelValueDefaultCalculator(GetIsPasswordDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("DisplayFormat", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("DisplayFormat", new ModelValueDefaultCalculator(GetDisplayFormatDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("Caption", new ModelValueDefaultCalculator(GetCaptionDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("RowCount", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("RowCount", new ModelValueDefaultCalculator(GetRowCountDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("AllowEdit", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("AllowEdit", new ModelValueDefaultCalculator(GetAllowEditDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("LookupProperty", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("LookupProperty", new ModelValueDefaultCalculator(GetLookupPropertyDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("DataSourcePropertyIsNullMode", typeof(DevExpress.Persistent.Base.DataSourcePropertyIsNullMode), false, false, "", "");
        nodeInfo.AddDefaultValue("DataSourcePropertyIsNullMode", new ModelValueDefaultCalculator(GetDataSourcePropertyIsNullModeDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("DataSourcePropertyIsNullCriteria", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("DataSourcePropertyIsNullCriteria", new ModelValueDefaultCalculator(GetDataSourcePropertyIsNullCriteriaDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("DataSourceCriteria", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("DataSourceCriteria", new ModelValueDefaultCalculator(GetDataSourceCriteriaDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("CaptionForTrue", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("CaptionForTrue", new ModelValueDefaultCalculator(GetCaptionForTrueDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("CaptionForFalse", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("CaptionForFalse", new ModelValueDefaultCalculator(GetCaptionForFalseDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("ImageForTrue", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageForTrue", new ModelValueDefaultCalculator(GetImageForTrueDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("ImageForFalse", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageForFalse", new ModelValueDefaultCalculator(GetImageForFalseDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("ImageSizeMode", typeof(DevExpress.Persistent.Base.ImageSizeMode), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageSizeMode", new ModelValueDefaultCalculator(GetImageSizeModeDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("PredefinedValues", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("PredefinedValues", new ModelValueDefaultCalculator(GetPredefinedValuesDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("LookupEditorMode", typeof(DevExpress.Persistent.Base.LookupEditorMode), false, false, "", "");
        nodeInfo.AddDefaultValue("LookupEditorMode", new ModelValueDefaultCalculator(GetLookupEditorModeDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("ImmediatePostData", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("ImmediatePostData", new ModelValueDefaultCalculator(GetImmediatePostDataDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("PropertyEditorTypes", typeof(IEnumerable<Type>), false, true, "", "");
        nodeInfo.AddDefaultValue("PropertyEditorTypes", new ModelValueDefaultCalculator(GetPropertyEditorTypesDefaultValue), "ModelMember");
        // The sixth argument is the same assembly-qualified converter name that the
        // PropertyEditorType property's [TypeConverter] attribute gives. MaskSettings repeats this
        // pairing with its own converter.
        nodeInfo.AddValueInfo("PropertyEditorType", typeof(Type), false, false, "PropertyEditorTypes", "DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        // The persistent-path calculator wraps GetPropertyEditorTypeDefaultValue. That inner
        // calculator asks ModelColumnDomainLogic, while the paired list PropertyEditorTypes is
        // copied from ModelMember.
        nodeInfo.AddDefaultValue("PropertyEditorType", new ModelValuePersistentPathCalculator(new ModelValueDefaultCalculator(GetPropertyEditorTypeDefaultValue)));
        nodeInfo.AddValueInfo("AllowClear", typeof(bool), false, false, "", "");
        // AllowClear sits among the member-copied values but carries no ModelMember tag. Its
        // calculator calls ModelMemberViewItemDomainLogic.Get_AllowClear instead.
        nodeInfo.AddDefaultValue("AllowClear", new ModelValueDefaultCalculator(GetAllowClearDefaultValue), null);
        nodeInfo.AddValueInfo("NullText", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("NullText", new ModelValueDefaultCalculator(GetNullTextDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("ToolTip", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("ToolTip", new ModelValueDefaultCalculator(GetToolTipDefaultValue), "ModelMember");
        // OwnerBand is chosen from Bands, and Bands itself is computed from this column by
        // ModelBandedLayoutItemDomainLogic.
        nodeInfo.AddValueInfo("OwnerBand", typeof(DevExpress.ExpressApp.Model.IModelBand), false, false, "Bands", "");
        nodeInfo.AddDefaultValue("OwnerBand", new ModelValuePersistentPathCalculator());
        nodeInfo.AddValueInfo("Bands", typeof(DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelBand>), false, true, "", "");
        nodeInfo.AddDefaultValue("Bands", new ModelValueDefaultCalculator(GetBandsDefaultValue), null);
        nodeInfo.AddValueInfo("RowIndex", typeof(int), false, false, "", "");
        nodeInfo.AddValueInfo("BandColumnRowCount", typeof(int), false, false, "", "");
        // BandColumnRowCount is the only value given an explicit XML name in this method, and that
        // name equals the value name.
        nodeInfo.AddXmlName("BandColumnRowCount", "BandColumnRowCount");
        nodeInfo.AddDefaultValue("BandColumnRowCount", 1);
        nodeInfo.AddValueInfo("GroupSummaryType", typeof(DevExpress.ExpressApp.Model.SummaryType), false, false, "", "");
        nodeInfo.AddValueInfo("GroupSummaryFieldName", typeof(string), false, false, "", "");
        nodeInfo.AddValueInfo("GroupSummarySortOrder", typeof(ColumnSortOrder), false, false, "", "");
        // Boolean and bool are the same type, so AllNodesSummary is registered exactly like the
        // other flags.
        nodeInfo.AddValueInfo("AllNodesSummary", typeof(Boolean), false, false, "", "");
        nodeInfo.AddValueInfo("LinkViews", typeof(IModelList<DevExpress.ExpressApp.Model.IModelListView>), false, true, "", "");
        nodeInfo.AddDefaultValue("LinkViews", new ModelValueDefaultCalculator(GetLinkViewsDefaultValue), null);
        nodeInfo.AddValueInfo("LinkView", typeof(DevExpress.ExpressApp.Model.IModelListView), false, false, "LinkViews", "");
        // LinkView chooses from LinkViews. Both defaults come from
        // ModelPropertyEditorLinkViewDomainLogic, with the single choice wrapped in a
        // persistent-path calculator.
        nodeInfo.AddDefaultValue("LinkView", new ModelValuePersistentPathCalculator(new ModelValueDefaultCalculator(GetLinkViewDefaultValue)));
        nodeInfo.AddValueInfo("ToolTipTitle", typeof(string), true, false, "", "");
        // ToolTipTitle and ToolTipIconType still carry the ModelMember tag. Their calculators,
        // however, read the member as IModelToolTipOptions rather than IModelCommonMemberViewItem.
        nodeInfo.AddDefaultValue("ToolTipTitle", new ModelValueDefaultCalculator(GetToolTipTitleDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("ToolTipIconType", typeof(DevExpress.Persistent.Base.ToolTipIconType), false, false, "", "");
        nodeInfo.AddDefaultValue("ToolTipIconType", new ModelValueDefaultCalculator(GetToolTipIconTypeDefaultValue), "ModelMember");
        // MaskSettings is a localizable string whose converter name matches the property's
        // [TypeConverter] attribute. Its default comes from MaskSettingsLogic, not from
        // ModelMember.
        nodeInfo.AddValueInfo("MaskSettings", typeof(String), true, false, "", "DevExpress.ExpressApp.Win.SystemModule.MaskSettingsTypeConverter, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddDefaultValue("MaskSettings", new ModelValueDefaultCalculator(GetMaskSettingsDefaultValue), null);
        // Only a default calculator is added for Index in this method. The explicit
        // IModelColumn.Index below reads it as int? and turns null into -1.
        nodeInfo.AddDefaultValue("Index", new ModelValueDefaultCalculator(GetIndexDefaultValue), null);
    }
    /// <summary>
    /// Every static calculator in the class has this shape. It casts the incoming ModelNode to
    /// ModelRichTextColumn and calls the private instance method of the same name. The direct cast
    /// throws InvalidCastException for a node of another type. A null node casts to null and then
    /// fails with NullReferenceException on the call.
    /// </summary>
    public static object GetWidthDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetWidthDefaultValue(); }
    /// <summary>
    /// Width comes from ModelColumnDomainLogic.Get_Width, given this node as the column.
    /// </summary>
    private object GetWidthDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelColumnDomainLogic.Get_Width(this);
    }
    public static object GetGroupIntervalDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetGroupIntervalDefaultValue(); }
    private object GetGroupIntervalDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelColumnDomainLogic.Get_GroupInterval(this);
    }
    public static object GetFieldNameDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetFieldNameDefaultValue(); }
    /// <summary>
    /// FieldName has no setter, so when nothing is stored this ModelColumnDomainLogic result is
    /// what the getter returns.
    /// </summary>
    private object GetFieldNameDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelColumnDomainLogic.Get_FieldName(this);
    }
    public static object GetModelMemberDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetModelMemberDefaultValue(); }
    private object GetModelMemberDefaultValue() {
        // Uses the instance helper held in logic. Because this.ModelMember falls back to this
        // method when no value is stored, each member-copied calculator below runs it indirectly
        // through the ModelMember getter.
        return logic.Get_ModelMember(this);
    }
    public static object GetDataSourcePropertyDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetDataSourcePropertyDefaultValue(); }
    /// <summary>
    /// DataSourceProperty, DataSourceCriteriaProperty, MaxLength, Views, ParentView, AllowClear and
    /// the three image-editor sizes all come from static ModelMemberViewItemDomainLogic methods,
    /// each passed this column.
    /// </summary>
    private object GetDataSourcePropertyDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_DataSourceProperty(this);
    }
    public static object GetDataSourceCriteriaPropertyDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetDataSourceCriteriaPropertyDefaultValue(); }
    private object GetDataSourceCriteriaPropertyDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_DataSourceCriteriaProperty(this);
    }
    public static object GetMaxLengthDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetMaxLengthDefaultValue(); }
    private object GetMaxLengthDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_MaxLength(this);
    }
    public static object GetViewsDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetViewsDefaultValue(); }
    private object GetViewsDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_Views(this);
    }
    public static object GetParentViewDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetParentViewDefaultValue(); }
    private object GetParentViewDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_ParentView(this);
    }
    public static object GetImageEditorCustomHeightDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetImageEditorCustomHeightDefaultValue(); }
    private object GetImageEditorCustomHeightDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_ImageEditorCustomHeight(this);
    }
    public static object GetImageEditorModeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetImageEditorModeDefaultValue(); }
    private object GetImageEditorModeDefaultValue() {
        // ImageEditorMode is the one image-editor default taken from ModelColumnDomainLogic rather
        // than ModelMemberViewItemDomainLogic.
        return DevExpress.ExpressApp.Model.DomainLogics.ModelColumnDomainLogic.Get_ImageEditorMode(this);
    }
    public static object GetImageEditorFixedWidthDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetImageEditorFixedWidthDefaultValue(); }
    private object GetImageEditorFixedWidthDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_ImageEditorFixedWidth(this);
    }
    public static object GetImageEditorFixedHeightDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetImageEditorFixedHeightDefaultValue(); }
    private object GetImageEditorFixedHeightDefaultValue() {
        return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_ImageEditorFixedHeight(this);
    }
    public static object GetEditMaskDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetEditMaskDefaultValue(); }
    private object GetEditMaskDefaultValue() {
        // The as cast yields null when ModelMember is null or does not implement
        // IModelCommonMemberViewItem, and ?. then yields null, so the EditMask default becomes
        // null. A member that does implement the interface hands over its current EditMask.
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.EditMask;
    }
    public static object GetEditMaskTypeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetEditMaskTypeDefaultValue(); }
    private object GetEditMaskTypeDefaultValue() {
        // For a value-type member setting the ?. result is nullable, so ?? supplies the fallback.
        // With no usable member this returns default(EditMaskType), the enum's zero value, boxed
        // as object.
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.EditMaskType ?? default(EditMaskType);
    }
    public static object GetIsPasswordDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetIsPasswordDefaultValue(); }
    private object GetIsPasswordDefaultValue() {
        // Example: with ModelMember null, the ?.IsPassword step gives null and ?? false turns it
        // into false. A member whose IsPassword is true gives true.
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.IsPassword ?? false;
    }
    public static object GetDisplayFormatDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetDisplayFormatDefaultValue(); }
    private object GetDisplayFormatDefaultValue() {
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.DisplayFormat;
    }
    public static object GetCaptionDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetCaptionDefaultValue(); }
    private object GetCaptionDefaultValue() {
        // Caption follows the member's caption. With no usable member the calculator returns null,
        // not an empty string; DisplayFormat, LookupProperty and the criteria strings behave the
        // same way.
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.Caption;
    }
    public static object GetRowCountDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetRowCountDefaultValue(); }
    private object GetRowCountDefaultValue() {
        // RowCount falls back to 0. For example, a column whose ModelMember is null reads RowCount
        // as 0 unless a value has been stored on the column itself.
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.RowCount ?? 0;
    }
    public static object GetAllowEditDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetAllowEditDefaultValue(); }
    private object GetAllowEditDefaultValue() {
        // AllowEdit falls back to false when there is no usable member, so such a column reads
        // AllowEdit as false by default.
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.AllowEdit ?? false;
    }
    public static object GetLookupPropertyDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetLookupPropertyDefaultValue(); }
    private object GetLookupPropertyDefaultValue() {
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.LookupProperty;
    }
    public static object GetDataSourcePropertyIsNullModeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetDataSourcePropertyIsNullModeDefaultValue(); }
    private object GetDataSourcePropertyIsNullModeDefaultValue() {
        // DataSourcePropertyIsNullMode, ImageSizeMode and LookupEditorMode fall back to their
        // enum's default value, just as EditMaskType does.
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.DataSourcePropertyIsNullMode ?? default(DataSourcePropertyIsNullMode);
    }
    public static object GetDataSourcePropertyIsNullCriteriaDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetDataSourcePropertyIsNullCriteriaDefaultValue(); }
    private object GetDataSourcePropertyIsNullCriteriaDefaultValue() {
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.DataSourcePropertyIsNullCriteria;
    }
    public static object GetDataSourceCriteriaDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetDataSourceCriteriaDefaultValue(); }
    private object GetDataSourceCriteriaDefaultValue() {
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.DataSourceCriteria;
    }
    public static object GetCaptionForTrueDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetCaptionForTrueDefaultValue(); }
    private object GetCaptionForTrueDefaultValue() {
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.CaptionForTrue;
    }
    public static object GetCaptionForFalseDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetCaptionForFalseDefaultValue(); }
    private object GetCaptionForFalseDefaultValue() {
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.CaptionForFalse;
    }
    public static object GetImageForTrueDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetImageForTrueDefaultValue(); }
    private object GetImageForTrueDefaultValue() {
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.ImageForTrue;
    }
    public static object GetImageForFalseDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetImageForFalseDefaultValue(); }
    private object GetImageForFalseDefaultValue() {
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.ImageForFalse;
    }
    public static object GetImageSizeModeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetImageSizeModeDefaultValue(); }
    private object GetImageSizeModeDefaultValue() {
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.ImageSizeMode ?? default(ImageSizeMode);
    }
    public static object GetPredefinedValuesDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetPredefinedValuesDefaultValue(); }
    private object GetPredefinedValuesDefaultValue() {
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.PredefinedValues;
    }
    public static object GetLookupEditorModeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetLookupEditorModeDefaultValue(); }
    private object GetLookupEditorModeDefaultValue() {
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.LookupEditorMode ?? default(LookupEditorMode);
    }
    public static object GetImmediatePostDataDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetImmediatePostDataDefaultValue(); }
    private object GetImmediatePostDataDefaultValue() {
        // ImmediatePostData falls back to false, like IsPassword and AllowEdit.
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.ImmediatePostData ?? false;
    }
    public static object GetPropertyEditorTypesDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetPropertyEditorTypesDefaultValue(); }
    private object GetPropertyEditorTypesDefaultValue() {
        // The list that PropertyEditorType is paired with. It is null when the member is missing
        // or does not implement IModelCommonMemberViewItem.
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.PropertyEditorTypes;
    }
    public static object GetPropertyEditorTypeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetPropertyEditorTypeDefaultValue(); }
    private object GetPropertyEditorTypeDefaultValue() {
        // The chosen editor type is computed from the column by ModelColumnDomainLogic, not copied
        // from the member. Only the list it is paired with comes from the member.
        return DevExpress.ExpressApp.Model.DomainLogics.ModelColumnDomainLogic.Get_PropertyEditorType(this);
    }
    public static object GetAllowClearDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetAllowClearDefaultValue(); }
    private object GetAllowClearDefaultValue() {
        // AllowClear is read from the domain-logic helper for this column rather than from the
        // member's own AllowClear.
        return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_AllowClear(this);
    }
    public static object GetNullTextDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetNullTextDefaultValue(); }
    private object GetNullTextDefaultValue() {
        // NullText copies the member's text, or null without a usable member.
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.NullText;
    }
    public static object GetToolTipDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetToolTipDefaultValue(); }
    private object GetToolTipDefaultValue() {
        // ToolTip copies the member's tooltip, or null without a usable member.
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelCommonMemberViewItem)?.ToolTip;
    }
    public static object GetBandsDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetBandsDefaultValue(); }
    private object GetBandsDefaultValue() {
        // The band list is computed by ModelBandedLayoutItemDomainLogic from this column;
        // OwnerBand picks from it.
        return DevExpress.ExpressApp.Model.DomainLogics.ModelBandedLayoutItemDomainLogic.Get_Bands(this);
    }
    public static object GetLinkViewsDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetLinkViewsDefaultValue(); }
    private object GetLinkViewsDefaultValue() {
        // LinkViews is computed by ModelPropertyEditorLinkViewDomainLogic from this column;
        // LinkView picks from it.
        return DevExpress.ExpressApp.SystemModule.ModelPropertyEditorLinkViewDomainLogic.Get_LinkViews(this);
    }
    public static object GetLinkViewDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetLinkViewDefaultValue(); }
    private object GetLinkViewDefaultValue() {
        // Inner calculator for LinkView, wrapped by the persistent-path calculator at
        // registration.
        return DevExpress.ExpressApp.SystemModule.ModelPropertyEditorLinkViewDomainLogic.Get_LinkView(this);
    }
    public static object GetToolTipTitleDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetToolTipTitleDefaultValue(); }
    private object GetToolTipTitleDefaultValue() {
        // Reads the member as IModelToolTipOptions. A member implementing
        // IModelCommonMemberViewItem but not this interface therefore gives null here.
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelToolTipOptions)?.ToolTipTitle;
    }
    public static object GetToolTipIconTypeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetToolTipIconTypeDefaultValue(); }
    private object GetToolTipIconTypeDefaultValue() {
        // With no member implementing IModelToolTipOptions, this falls back to
        // default(ToolTipIconType).
        return (this.ModelMember as DevExpress.ExpressApp.Model.IModelToolTipOptions)?.ToolTipIconType ?? default(DevExpress.Persistent.Base.ToolTipIconType);
    }
    public static object GetMaskSettingsDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetMaskSettingsDefaultValue(); }
    private object GetMaskSettingsDefaultValue() {
        // The mask-settings default comes from MaskSettingsLogic in the Win system module, given
        // this column.
        return DevExpress.ExpressApp.Win.SystemModule.MaskSettingsLogic.Get_MaskSettings(this);
    }
    public static object GetIndexDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) { return ((ModelRichTextColumn)node).GetIndexDefaultValue(); }
    private object GetIndexDefaultValue() {
        // The Index default comes from ModelColumnDomainLogic.Get_Index; the explicit Index
        // property reads it back as int?.
        return DevExpress.ExpressApp.Model.DomainLogics.ModelColumnDomainLogic.Get_Index(this);
    }
    /// <summary>
    /// Only passes node info and id to ModelNode and sets no values. Each property therefore starts
    /// from its registered default until something is stored.
    /// </summary>
    public ModelRichTextColumn(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId)
    {
    }
    /// <summary>
    /// Description and Category are System.ComponentModel attributes that property-grid editors
    /// display and group by. CustomHeight is the only property here in the Office Settings
    /// category.
    /// </summary>
    [Description("Specifies the Rich Text Editor cell height in pixels. When set to -1, the editor’s height is calculated automatically based on the editor’s contents.")]
    [Category("Office Settings")]
    public Int32 CustomHeight
    {
        // Reads the value stored under CustomHeight. No default is registered for it, so what an
        // unset read returns depends on the base GetValue.
        get { return GetValue<Int32>("CustomHeight"); }
        set { SetValue<Int32>("CustomHeight", value); }
    }
    [Description("Specifies the width of the current column, in pixels.")]
    [Category("Layout")]
    public Int32 Width
    {
        // When no Width is stored, the read falls through to ModelColumnDomainLogic.Get_Width.
        get { return GetValue<Int32>("Width"); }
        set { SetValue<Int32>("Width", value); }
    }
    [Description("Specifies the sorting type for the current column.")]
    [DefaultValue(ColumnSortOrder.None)]
    [Category("Behavior")]
    public ColumnSortOrder SortOrder
    {
        // An unset SortOrder reads as None through the constant default registered in
        // InitializeNodeInfo.
        get { return GetValue<ColumnSortOrder>("SortOrder"); }
        set { SetValue<ColumnSortOrder>("SortOrder", value); }
    }
    [Description("Specifies the sequence of column sorting.")]
    [DefaultValue(-1)]
    [Category("Behavior")]
    public Int32 SortIndex
    {
        // An unset SortIndex reads as -1 through the constant default, matching the [DefaultValue]
        // attribute.
        get { return GetValue<Int32>("SortIndex"); }
        set { SetValue<Int32>("SortIndex", value); }
    }
    [Description("Specifies the sequence of column grouping, when nested grouping is applied.")]
    [DefaultValue(-1)]
    [Category("Behavior")]
    public Int32 GroupIndex
    {
        // An unset GroupIndex reads as -1 in the same way as SortIndex.
        get { return GetValue<Int32>("GroupIndex"); }
        set { SetValue<Int32>("GroupIndex", value); }
    }
    [Description("Specifies the group interval.")]
    [DefaultValue(DevExpress.ExpressApp.Model.GroupInterval.None)]
    [Category("Behavior")]
    public DevExpress.ExpressApp.Model.GroupInterval GroupInterval
    {
        // Unset reads go to ModelColumnDomainLogic.Get_GroupInterval, since the registration uses
        // a calculator rather than the attribute's constant.
        get { return GetValue<DevExpress.ExpressApp.Model.GroupInterval>("GroupInterval"); }
        set { SetValue<DevExpress.ExpressApp.Model.GroupInterval>("GroupInterval", value); }
    }
    [Description("Provides access to the Summary child node.")]
    public DevExpress.ExpressApp.Model.IModelColumnSummary Summary
    {
        // The indexer returns the child registered as Summary. The cast to IModelColumnSummary
        // throws InvalidCastException if that child is an object of another type.
        get { return (DevExpress.ExpressApp.Model.IModelColumnSummary)this["Summary"]; }
    }
    public String FieldName
    {
        // No setter, so FieldName is read through GetValue and falls back to
        // ModelColumnDomainLogic.Get_FieldName when nothing is stored.
        get { return GetValue<String>("FieldName"); }
    }
    [Description("Specifies the property that the current Property Editor displays in a UI.")]
    [Category("Data")]
    public DevExpress.ExpressApp.Model.IModelMember ModelMember
    {
        // Many calculators read this property, so the member found here, or the one the logic
        // field supplies by default, decides the defaults of every member-copied setting.
        get { return GetValue<DevExpress.ExpressApp.Model.IModelMember>("ModelMember"); }
    }
    /// <summary>
    /// Reads Index as int?, so a null value maps to -1. For example, with nothing stored and a null
    /// default, callers through IModelColumn see -1, while a stored 3 reads as 3. The setter stores
    /// the int as int?.
    /// </summary>
    int DevExpress.ExpressApp.Model.IModelColumn.Index { get => GetValue<int?>("Index") ?? -1; set => SetValue<int?>("Index", value); }
    /// <summary>
    /// Null when ModelMember is null; otherwise the member's own MemberInfo. It therefore follows
    /// whichever member ModelMember resolves to.
    /// </summary>
    DevExpress.ExpressApp.DC.IMemberInfo DevExpress.ExpressApp.Model.IModelColumn.MemberInfo => ModelMember?.MemberInfo;
    [Description("Specifies the property that the current Property Editor must display, instead of its predefined property.")]
    [Category("Data")]
    public String DataSourceProperty
    {
        // An unset DataSourceProperty comes from
        // ModelMemberViewItemDomainLogic.Get_DataSourceProperty.
        get { return GetValue<String>("DataSourceProperty"); }
        set { SetValue<String>("DataSourceProperty", value); }
    }
    [Description("Specifies the name of the property of the CriteriaOperator type, whose value is used to filter a Lookup Property Editor displayed for the current property.")]
    [Category("Data")]
    public String DataSourceCriteriaProperty
    {
        // An unset DataSourceCriteriaProperty comes from
        // ModelMemberViewItemDomainLogic.Get_DataSourceCriteriaProperty.
        get { return GetValue<String>("DataSourceCriteriaProperty"); }
        set { SetValue<String>("DataSourceCriteriaProperty", value); }
    }
    [Description("Specifies the name of the property that the current column displays in a UI.")]
    [Category("Data")]
    public String PropertyName
    {
        // PropertyName has no default registered and is not read by any calculator in this class.
        get { return GetValue<String>("PropertyName"); }
        set { SetValue<String>("PropertyName", value); }
    }
    [Description("Specifies the maximum number of characters that users can type in the Property Editor.")]
    [Category("Layout")]
    public Int32 MaxLength
    {
        get { return GetValue<Int32>("MaxLength"); }
        set { SetValue<Int32>("MaxLength", value); }
    }
    public DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelView> Views
    {
        // Getter-only. The list comes from ModelMemberViewItemDomainLogic.Get_Views, and View is
        // chosen from it.
        get { return GetValue<DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelView>>("Views"); }
    }
    [Description("Specifies a View  for a Property Editor to display. Has effect for the ListPropertyEditor, DetailPropertyEditor, ObjectPropertyEditor, and LookupPropertyEditor types.")]
    [Category("Appearance")]
    public DevExpress.ExpressApp.Model.IModelView View
    {
        // Settable. Its registration names Views as the list it belongs to, with a persistent-path
        // calculator as its default.
        get { return GetValue<DevExpress.ExpressApp.Model.IModelView>("View"); }
        set { SetValue<DevExpress.ExpressApp.Model.IModelView>("View", value); }
    }
    public DevExpress.ExpressApp.Model.IModelView ParentView
    {
        // Getter-only. It is computed by ModelMemberViewItemDomainLogic.Get_ParentView when
        // nothing is stored.
        get { return GetValue<DevExpress.ExpressApp.Model.IModelView>("ParentView"); }
    }
    [Description("Specifies the height of inplace Image Property Editors.")]
    [Category("Layout")]
    public Int32 ImageEditorCustomHeight
    {
        get { return GetValue<Int32>("ImageEditorCustomHeight"); }
        set { SetValue<Int32>("ImageEditorCustomHeight", value); }
    }
    [Description("Specifies the repository item used to display the current property in List Views.")]
    [Category("Appearance")]
    public DevExpress.Persistent.Base.ImageEditorMode ImageEditorMode
    {
        get { return GetValue<DevExpress.Persistent.Base.ImageEditorMode>("ImageEditorMode"); }
        set { SetValue<DevExpress.Persistent.Base.ImageEditorMode>("ImageEditorMode", value); }
    }
    [Description("Specifies the fixed width of the current Property Editor.")]
    [Category("Layout")]
    public Int32 ImageEditorFixedWidth
    {
        get { return GetValue<Int32>("ImageEditorFixedWidth"); }
        set { SetValue<Int32>("ImageEditorFixedWidth", value); }
    }
    [Description("Specifies the fixed height of the current Property Editor.")]
    [Category("Layout")]
    public Int32 ImageEditorFixedHeight
    {
        get { return GetValue<Int32>("ImageEditorFixedHeight"); }
        set { SetValue<Int32>("ImageEditorFixedHeight", value); }
    }
    [Description("Specifies a mask expression for a Property Editor.")]
    [Category("Format")]
    [Localizable(true)]
    public String EditMask
    {
        // A stored EditMask overrides the member's. Otherwise the value tracks the member's
        // EditMask, or null without a usable member.
        get { return GetValue<String>("EditMask"); }
        set { SetValue<String>("EditMask", value); }
    }
    [Description("Specifies the edit mask type of a value in the current Property Editor.")]
    [Category("Format")]
    public DevExpress.ExpressApp.Editors.EditMaskType EditMaskType
    {
        // Falls back to the member's EditMaskType, or to the enum's zero value without a usable
        // member.
        get { return GetValue<DevExpress.ExpressApp.Editors.EditMaskType>("EditMaskType"); }
        set { SetValue<DevExpress.ExpressApp.Editors.EditMaskType>("EditMaskType", value); }
    }
    [Description("Specifies whether the current Property Editor displays a password to determine whether its value should be typed as a password.")]
    [Category("Behavior")]
    public Boolean IsPassword
    {
        get { return GetValue<Boolean>("IsPassword"); }
        set { SetValue<Boolean>("IsPassword", value); }
    }
    [Description("Specifies a display format pattern for a Property Editor‘s value.")]
    [Category("Format")]
    [Localizable(true)]
    public String DisplayFormat
    {
        get { return GetValue<String>("DisplayFormat"); }
        set { SetValue<String>("DisplayFormat", value); }
    }
    [Description("Specifies the caption of the current Property Editor.")]
    [Localizable(true)]
    public String Caption
    {
        get { return GetValue<String>("Caption"); }
        // Localizable, and carries the ModelMember tag, so an unset Caption follows the member's
        // caption.
        set { SetValue<String>("Caption", value); }
    }
    [Description("Specifies the row count of a Property Editor.")]
    [Category("Layout")]
    public Int32 RowCount
    {
        get { return GetValue<Int32>("RowCount"); }
        // An unset RowCount follows the member's, or 0 without a usable member.
        set { SetValue<Int32>("RowCount", value); }
    }
    [Description("Specifies whether or not the current Property Editor should be read-only.")]
    [Category("Behavior")]
    public Boolean AllowEdit
    {
        get { return GetValue<Boolean>("AllowEdit"); }
        set { SetValue<Boolean>("AllowEdit", value); }
    }
    [Description("Specifies the property whose value is displayed in the text editor of the current Property Editor, if it represents a Lookup Property Editor.")]
    [Category("Data")]
    public String LookupProperty
    {
        get { return GetValue<String>("LookupProperty"); }
        set { SetValue<String>("LookupProperty", value); }
    }
    [Description("Specifies objects displayed in the current Lookup Property Editor, when the IModelMemberViewItem.DataSourceProperty property is null (Nothing in VB).")]
    [Category("Data")]
    public DevExpress.Persistent.Base.DataSourcePropertyIsNullMode DataSourcePropertyIsNullMode
    {
        get { return GetValue<DevExpress.Persistent.Base.DataSourcePropertyIsNullMode>("DataSourcePropertyIsNullMode"); }
        set { SetValue<DevExpress.Persistent.Base.DataSourcePropertyIsNullMode>("DataSourcePropertyIsNullMode", value); }
    }
    /// <summary>
    /// The [Editor] attribute names by string a UITypeEditor control for editing this criteria text
    /// in a designer grid. DataSourceCriteria uses the same control.
    /// </summary>
    [Description("Specifies the criteria upon which a list of objects is formed in the current lookup Property Editor.")]
    [Category("Data")]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public String DataSourcePropertyIsNullCriteria
    {
        get { return GetValue<String>("DataSourcePropertyIsNullCriteria"); }
        set { SetValue<String>("DataSourcePropertyIsNullCriteria", value); }
    }
    [Description("Specifies filtering criteria for the current Property Editor, if it displays a reference property.")]
    [Category("Data")]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public String DataSourceCriteria
    {
        get { return GetValue<String>("DataSourceCriteria"); }
        set { SetValue<String>("DataSourceCriteria", value); }
    }
    [Description("Specifies the caption for the true value of the current Property Editor, if this Property Editor displays a property of the Boolean type.")]
    [Localizable(true)]
    [Category("Appearance")]
    public String CaptionForTrue
    {
        get { return GetValue<String>("CaptionForTrue"); }
        set { SetValue<String>("CaptionForTrue", value); }
    }
    [Description("Specifies the caption for the false value of the current Property Editor, if this Property Editor displays a property of the Boolean type.")]
    [Localizable(true)]
    [Category("Appearance")]
    public String CaptionForFalse
    {
        get { return GetValue<String>("CaptionForFalse"); }
        set { SetValue<String>("CaptionForFalse", value); }
    }
    [Description("Specifies the name of the image that is displayed for the property’s True value.")]
    [Category("Appearance")]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public String ImageForTrue
    {
        get { return GetValue<String>("ImageForTrue"); }
        set { SetValue<String>("ImageForTrue", value); }
    }
    [Description("Specifies the name of the image that is displayed for the property’s False value.")]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [Category("Appearance")]
    public String ImageForFalse
    {
        get { return GetValue<String>("ImageForFalse"); }
        set { SetValue<String>("ImageForFalse", value); }
    }
    [Description("Specifies how the current Property Editor must resize images.")]
    [Category("Behavior")]
    [DefaultValue((DevExpress.Persistent.Base.ImageSizeMode)4)]
    public DevExpress.Persistent.Base.ImageSizeMode ImageSizeMode
    {
        // An unset ImageSizeMode follows the member's, or default(ImageSizeMode) without a usable
        // member.
        get { return GetValue<DevExpress.Persistent.Base.ImageSizeMode>("ImageSizeMode"); }
        set { SetValue<DevExpress.Persistent.Base.ImageSizeMode>("ImageSizeMode", value); }
    }
    [Description("Specifies predefined values for the current Property Editor, separated by semicolons.")]
    [Localizable(true)]
    [Category("Data")]
    public String PredefinedValues
    {
        get { return GetValue<String>("PredefinedValues"); }
        set { SetValue<String>("PredefinedValues", value); }
    }
    [Description("Specifies the mode of the current Lookup Property Editor.")]
    [Category("Behavior")]
    public DevExpress.Persistent.Base.LookupEditorMode LookupEditorMode
    {
        get { return GetValue<DevExpress.Persistent.Base.LookupEditorMode>("LookupEditorMode"); }
        set { SetValue<DevExpress.Persistent.Base.LookupEditorMode>("LookupEditorMode", value); }
    }
    [Description("Specifies whether the property editor’s control value should be passed to the property of a bound object as soon as possible when the value is changed by user. For instance, it allows you to enforce updating other displayed values that are calculated based on the current property.")]
    [Category("Behavior")]
    public Boolean ImmediatePostData
    {
        get { return GetValue<Boolean>("ImmediatePostData"); }
        set { SetValue<Boolean>("ImmediatePostData", value); }
    }
    public IEnumerable<Type> PropertyEditorTypes
    {
        // Getter-only, copied from the member. It is null when no member implements
        // IModelCommonMemberViewItem.
        get { return GetValue<IEnumerable<Type>>("PropertyEditorTypes"); }
    }
    [Description("Specifies the Property Editor that is used for the current property in a UI.")]
    [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [Category("Appearance")]
    [RefreshProperties(RefreshProperties.All)]
    public Type PropertyEditorType
    {
        // [RefreshProperties(RefreshProperties.All)] makes a property grid re-query all properties
        // after this one changes. The registered converter turns the stored string into a Type.
        get { return GetValue<Type>("PropertyEditorType"); }
        set { SetValue<Type>("PropertyEditorType", value); }
    }
    [Category("Behavior")]
    [Description("Specifies whether or not a user can clear a value in the lookup editor.")]
    public Boolean AllowClear
    {
        // An unset AllowClear comes from ModelMemberViewItemDomainLogic.Get_AllowClear for this
        // column.
        get { return GetValue<Boolean>("AllowClear"); }
        set { SetValue<Boolean>("AllowClear", value); }
    }
    [Description("Specifies the text that a Property Editor displays when its value is null or String.Empty. WinForms Property Editors also show this text if their value is DBNull.Value")]
    [Category("Misc")]
    [Localizable(true)]
    public String NullText
    {
        get { return GetValue<String>("NullText"); }
        set { SetValue<String>("NullText", value); }
    }
    [Editor("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [Description("Specifies the tooltip text.")]
    [Localizable(true)]
    [DefaultValue("")]
    public String ToolTip
    {
        // An unset ToolTip copies the member's. The [Editor] attribute here points at the standard
        // multiline string editor.
        get { return GetValue<String>("ToolTip"); }
        set { SetValue<String>("ToolTip", value); }
    }
    public DevExpress.ExpressApp.Model.IModelBand OwnerBand
    {
        // Chosen from Bands; unset reads go through the persistent-path calculator registered for
        // it.
        get { return GetValue<DevExpress.ExpressApp.Model.IModelBand>("OwnerBand"); }
        set { SetValue<DevExpress.ExpressApp.Model.IModelBand>("OwnerBand", value); }
    }
    public DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelBand> Bands
    {
        // Getter-only. It is computed by ModelBandedLayoutItemDomainLogic.Get_Bands.
        get { return GetValue<DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelBand>>("Bands"); }
    }
    [Category("Layout")]
    [Description("Specifies the vertical position of the column header within a band.")]
    public Int32 RowIndex
    {
        // RowIndex has no default registered.
        get { return GetValue<Int32>("RowIndex"); }
        set { SetValue<Int32>("RowIndex", value); }
    }
    [DefaultValue(1)]
    [Category("Layout")]
    [Description("Specifies the Band Header height in rows.")]
    public Int32 BandColumnRowCount
    {
        // An unset BandColumnRowCount reads as 1 through the registered constant, matching the
        // [DefaultValue] attribute.
        get { return GetValue<Int32>("BandColumnRowCount"); }
        set { SetValue<Int32>("BandColumnRowCount", value); }
    }
    public DevExpress.ExpressApp.Model.SummaryType GroupSummaryType
    {
        // GroupSummaryType, GroupSummaryFieldName and GroupSummarySortOrder are registered without
        // defaults and carry no Description or Category attributes.
        get { return GetValue<DevExpress.ExpressApp.Model.SummaryType>("GroupSummaryType"); }
        set { SetValue<DevExpress.ExpressApp.Model.SummaryType>("GroupSummaryType", value); }
    }
    public String GroupSummaryFieldName
    {
        get { return GetValue<String>("GroupSummaryFieldName"); }
        set { SetValue<String>("GroupSummaryFieldName", value); }
    }
    public ColumnSortOrder GroupSummarySortOrder
    {
        get { return GetValue<ColumnSortOrder>("GroupSummarySortOrder"); }
        set { SetValue<ColumnSortOrder>("GroupSummarySortOrder", value); }
    }
    [Description("Specifies whether the current column’s summary is calculated against all tree list nodes or against root nodes only.")]
    [Category("Behavior")]
    public Boolean AllNodesSummary
    {
        // AllNodesSummary has no default registered.
        get { return GetValue<Boolean>("AllNodesSummary"); }
        set { SetValue<Boolean>("AllNodesSummary", value); }
    }
    public DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelListView> LinkViews
    {
        // Getter-only. It is computed by ModelPropertyEditorLinkViewDomainLogic.Get_LinkViews.
        get { return GetValue<DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelListView>>("LinkViews"); }
    }
    [Category("Appearance")]
    public DevExpress.ExpressApp.Model.IModelListView LinkView
    {
        // Chosen from LinkViews. An unset value goes through the persistent-path calculator
        // wrapping GetLinkViewDefaultValue.
        get { return GetValue<DevExpress.ExpressApp.Model.IModelListView>("LinkView"); }
        set { SetValue<DevExpress.ExpressApp.Model.IModelListView>("LinkView", value); }
    }
    [Description("Specifies the title of the tooltip. Has effect in Windows Forms applications only.")]
    [Localizable(true)]
    [DefaultValue("")]
    public String ToolTipTitle
    {
        // An unset ToolTipTitle follows the member read as IModelToolTipOptions, or null when the
        // member lacks that interface.
        get { return GetValue<String>("ToolTipTitle"); }
        set { SetValue<String>("ToolTipTitle", value); }
    }
    [Description("Specifies the tooltip icon. Has effect in Windows Forms applications only.")]
    [DefaultValue(DevExpress.Persistent.Base.ToolTipIconType.None)]
    public DevExpress.Persistent.Base.ToolTipIconType ToolTipIconType
    {
        // An unset ToolTipIconType follows the member read as IModelToolTipOptions, or
        // default(ToolTipIconType) when there is none.
        get { return GetValue<DevExpress.Persistent.Base.ToolTipIconType>("ToolTipIconType"); }
        set { SetValue<DevExpress.Persistent.Base.ToolTipIconType>("ToolTipIconType", value); }
    }
    [Category("Format")]
    [Localizable(true)]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.MaskModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [TypeConverter("DevExpress.ExpressApp.Win.SystemModule.MaskSettingsTypeConverter, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    public String MaskSettings
    {
        // Stored as a string. The registration and the [TypeConverter] attribute name the same
        // MaskSettingsTypeConverter, and an unset value comes from
        // MaskSettingsLogic.Get_MaskSettings.
        get { return GetValue<String>("MaskSettings"); }
        set { SetValue<String>("MaskSettings", value); }
    }
}
