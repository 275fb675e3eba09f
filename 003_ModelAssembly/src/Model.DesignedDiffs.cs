/*
 * Describes one list-view column as an application-model node. InitializeNodeInfo registers each
 * setting's name, type, flags and default on a ModelNodeInfo, and the properties read and write
 * those settings through the base class's string-keyed GetValue and SetValue. Defaults that are
 * not constants come from static calculator methods; each casts the node back to ModelColumn and
 * calls a private instance method. That method either hands the node to a domain-logic class or
 * copies the matching setting from the column's ModelMember, with a fixed fallback when no member
 * is resolved. Each key string must be spelled the same in the registration, the calculator and
 * the property.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using Test1.Utilities.EditModelOptions;

/// <summary>
/// Holds no backing field per setting: every value lives in the ModelNode base under a string key.
/// The only instance field is memberViewItemLogic, which supplies the ModelMember default. Many
/// other defaults copy their value from ModelMember, so a wrong ModelMember shows up as wrong
/// captions, masks, formats and editor settings across the column.
/// </summary>
public class ModelColumn : DevExpress.ExpressApp.Model.Core.ModelNode, DevExpress.ExpressApp.Model.IModelColumn, DevExpress.ExpressApp.Model.IModelMemberViewItem, DevExpress.ExpressApp.Model.IModelNode, DevExpress.ExpressApp.Model.IModelCommonMemberViewItem, DevExpress.ExpressApp.Model.IModelToolTip, DevExpress.ExpressApp.Model.IModelLayoutElement, DevExpress.ExpressApp.Model.IModelBandedColumn, DevExpress.ExpressApp.Model.IModelBandedLayoutItem, DevExpress.ExpressApp.Win.Model.IModelBandedColumnWin, DevExpress.ExpressApp.Win.SystemModule.IModelColumnWin, DevExpress.ExpressApp.Office.Win.IModelRichTextColumn, DevExpress.ExpressApp.TreeListEditors.Win.IModelColumnTreeListWin, DevExpress.ExpressApp.SystemModule.IModelPropertyEditorLinkView, DevExpress.ExpressApp.Model.IModelToolTipOptions, DevExpress.ExpressApp.Win.SystemModule.IModelMaskSettings {
	/// <summary>
	/// Takes the same two arguments as the constructor and returns the base ModelNode type, so it
	/// can be passed as a creation callback wherever a ModelNode is expected. Each call builds a
	/// new node; none is cached or reused.
	/// </summary>
	public static DevExpress.ExpressApp.Model.Core.ModelNode Create(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) {
		return new ModelColumn(nodeInfo, nodeId);
	}
	/// <summary>
	/// Builds the schema of a column node: each AddValueInfo names a key, its CLR type, two flags
	/// and two strings, and the AddDefaultValue after it supplies either a constant or a
	/// calculator. Keys registered here must match the literals used by the properties below, or
	/// GetValue and SetValue work on a different entry. To add a setting, register it here and add
	/// a property using the same key.
	/// </summary>
	public static void InitializeNodeInfo(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo) {
		// The default width is not a constant. GetWidthDefaultValue hands the node to
		// ModelColumnDomainLogic.Get_Width, so it can depend on other values of this node.
		nodeInfo.AddValueInfo("Width", typeof(int), false, false, "", "");
		nodeInfo.AddDefaultValue("Width", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetWidthDefaultValue));
		// SortOrder, SortIndex and GroupIndex get fixed defaults that match the
		// DefaultValueAttribute on their properties. An unsorted, ungrouped column therefore reads
		// None, -1 and -1.
		nodeInfo.AddValueInfo("SortOrder", typeof(DevExpress.Data.ColumnSortOrder), false, false, "", "");
		nodeInfo.AddDefaultValue("SortOrder", DevExpress.Data.ColumnSortOrder.None);
		// With a default of -1, a column has no place in the sort sequence until a non-negative
		// index is stored.
		nodeInfo.AddValueInfo("SortIndex", typeof(int), false, false, "", "");
		nodeInfo.AddDefaultValue("SortIndex", -1);
		nodeInfo.AddValueInfo("GroupIndex", typeof(int), false, false, "", "");
		nodeInfo.AddDefaultValue("GroupIndex", -1);
		// GroupInterval takes its default from ModelColumnDomainLogic.Get_GroupInterval rather
		// than from a constant.
		nodeInfo.AddValueInfo("GroupInterval", typeof(DevExpress.ExpressApp.Model.GroupInterval), false, false, "", "");
		nodeInfo.AddDefaultValue("GroupInterval", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetGroupIntervalDefaultValue));
		// Summary is registered as a child node of type ModelColumnSummary, not as a value. The
		// Summary property reads it through the node indexer instead of GetValue.
		nodeInfo.AddChildInfo("Summary", typeof(ModelColumnSummary), typeof(DevExpress.ExpressApp.Model.IModelColumn), true);
		// The fourth flag is true for exactly the values exposed by getter-only properties:
		// FieldName, ModelMember, Views, ParentView, PropertyEditorTypes, Bands and LinkViews. A
		// new read-only value should follow the same pattern.
		nodeInfo.AddValueInfo("FieldName", typeof(string), false, true, "", "");
		nodeInfo.AddDefaultValue("FieldName", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetFieldNameDefaultValue));
		// The ModelMember default comes from the memberViewItemLogic instance field, not from a
		// static call. Many calculators registered below read ModelMember, so this value feeds
		// most of the copied defaults.
		nodeInfo.AddValueInfo("ModelMember", typeof(DevExpress.ExpressApp.Model.IModelMember), false, true, "", "");
		nodeInfo.AddDefaultValue("ModelMember", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetModelMemberDefaultValue));
		// DataSourceProperty and DataSourceCriteriaProperty get their defaults from static
		// ModelMemberViewItemDomainLogic methods, which receive this node.
		nodeInfo.AddValueInfo("DataSourceProperty", typeof(string), false, false, "", "");
		nodeInfo.AddDefaultValue("DataSourceProperty", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetDataSourcePropertyDefaultValue));
		nodeInfo.AddValueInfo("DataSourceCriteriaProperty", typeof(string), false, false, "", "");
		nodeInfo.AddDefaultValue("DataSourceCriteriaProperty", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetDataSourceCriteriaPropertyDefaultValue));
		// No default is registered for PropertyName, so its value comes only from what is stored
		// on the node.
		nodeInfo.AddValueInfo("PropertyName", typeof(string), false, false, "", "");
		nodeInfo.AddValueInfo("MaxLength", typeof(int), false, false, "", "");
		nodeInfo.AddDefaultValue("MaxLength", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetMaxLengthDefaultValue));
		// Views is a computed list. The View value below names "Views" as its fifth argument,
		// which pairs the single reference with the list it is chosen from.
		nodeInfo.AddValueInfo("Views", typeof(DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelView>), false, true, "", "");
		nodeInfo.AddDefaultValue("Views", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetViewsDefaultValue));
		// View uses a ModelValuePersistentPathCalculator with no inner calculator, unlike
		// PropertyEditorType and LinkView, which wrap one.
		nodeInfo.AddValueInfo("View", typeof(DevExpress.ExpressApp.Model.IModelView), false, false, "Views", "");
		nodeInfo.AddDefaultValue("View", new DevExpress.ExpressApp.Model.Core.ModelValuePersistentPathCalculator());
		// ParentView is read-only and computed by ModelMemberViewItemDomainLogic.Get_ParentView.
		nodeInfo.AddValueInfo("ParentView", typeof(DevExpress.ExpressApp.Model.IModelView), false, true, "", "");
		nodeInfo.AddDefaultValue("ParentView", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetParentViewDefaultValue));
		// The three image-editor sizes come from ModelMemberViewItemDomainLogic. ImageEditorMode,
		// in contrast, comes from ModelColumnDomainLogic.
		nodeInfo.AddValueInfo("ImageEditorCustomHeight", typeof(int), false, false, "", "");
		nodeInfo.AddDefaultValue("ImageEditorCustomHeight", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetImageEditorCustomHeightDefaultValue));
		nodeInfo.AddValueInfo("ImageEditorMode", typeof(DevExpress.Persistent.Base.ImageEditorMode), false, false, "", "");
		nodeInfo.AddDefaultValue("ImageEditorMode", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetImageEditorModeDefaultValue));
		nodeInfo.AddValueInfo("ImageEditorFixedWidth", typeof(int), false, false, "", "");
		nodeInfo.AddDefaultValue("ImageEditorFixedWidth", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetImageEditorFixedWidthDefaultValue));
		nodeInfo.AddValueInfo("ImageEditorFixedHeight", typeof(int), false, false, "", "");
		nodeInfo.AddDefaultValue("ImageEditorFixedHeight", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetImageEditorFixedHeightDefaultValue));
		// From here on, most defaults pass "ModelMember" as a third argument. These are exactly
		// the calculators whose instance methods read ModelMember, so a new copied default should
		// pass the name too. The third AddValueInfo flag is true for exactly the string values
		// whose property carries LocalizableAttribute(true), such as EditMask.
		nodeInfo.AddValueInfo("EditMask", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("EditMask", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetEditMaskDefaultValue), "ModelMember");
		// EditMaskType copies the member's mask type and falls back to the enum's default value
		// when no member is resolved.
		nodeInfo.AddValueInfo("EditMaskType", typeof(DevExpress.ExpressApp.Editors.EditMaskType), false, false, "", "");
		nodeInfo.AddDefaultValue("EditMaskType", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetEditMaskTypeDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("IsPassword", typeof(bool), false, false, "", "");
		nodeInfo.AddDefaultValue("IsPassword", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetIsPasswordDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("DisplayFormat", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("DisplayFormat", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetDisplayFormatDefaultValue), "ModelMember");
		// Caption follows the member's caption, so renaming the member's caption changes every
		// column that has not stored its own.
		nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("Caption", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetCaptionDefaultValue), "ModelMember");
		// RowCount falls back to 0 rather than to a registered constant when ModelMember is null.
		nodeInfo.AddValueInfo("RowCount", typeof(int), false, false, "", "");
		nodeInfo.AddDefaultValue("RowCount", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetRowCountDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("AllowEdit", typeof(bool), false, false, "", "");
		nodeInfo.AddDefaultValue("AllowEdit", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetAllowEditDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("LookupProperty", typeof(string), false, false, "", "");
		nodeInfo.AddDefaultValue("LookupProperty", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetLookupPropertyDefaultValue), "ModelMember");
		// DataSourcePropertyIsNullMode is the one copied enum default whose fallback is a named
		// member, SelectAll, rather than default(T).
		nodeInfo.AddValueInfo("DataSourcePropertyIsNullMode", typeof(DevExpress.Persistent.Base.DataSourcePropertyIsNullMode), false, false, "", "");
		nodeInfo.AddDefaultValue("DataSourcePropertyIsNullMode", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetDataSourcePropertyIsNullModeDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("DataSourcePropertyIsNullCriteria", typeof(string), false, false, "", "");
		nodeInfo.AddDefaultValue("DataSourcePropertyIsNullCriteria", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetDataSourcePropertyIsNullCriteriaDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("DataSourceCriteria", typeof(string), false, false, "", "");
		nodeInfo.AddDefaultValue("DataSourceCriteria", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetDataSourceCriteriaDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("CaptionForTrue", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("CaptionForTrue", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetCaptionForTrueDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("CaptionForFalse", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("CaptionForFalse", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetCaptionForFalseDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("ImageForTrue", typeof(string), false, false, "", "");
		nodeInfo.AddDefaultValue("ImageForTrue", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetImageForTrueDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("ImageForFalse", typeof(string), false, false, "", "");
		nodeInfo.AddDefaultValue("ImageForFalse", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetImageForFalseDefaultValue), "ModelMember");
		// ImageSizeMode copies the member's value and falls back to default(ImageSizeMode) when
		// there is no member.
		nodeInfo.AddValueInfo("ImageSizeMode", typeof(DevExpress.Persistent.Base.ImageSizeMode), false, false, "", "");
		nodeInfo.AddDefaultValue("ImageSizeMode", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetImageSizeModeDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("PredefinedValues", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("PredefinedValues", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetPredefinedValuesDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("LookupEditorMode", typeof(DevExpress.Persistent.Base.LookupEditorMode), false, false, "", "");
		nodeInfo.AddDefaultValue("LookupEditorMode", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetLookupEditorModeDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("ImmediatePostData", typeof(bool), false, false, "", "");
		nodeInfo.AddDefaultValue("ImmediatePostData", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetImmediatePostDataDefaultValue), "ModelMember");
		// PropertyEditorTypes is the list of candidate editor types and is read-only.
		// PropertyEditorType names it as its fifth argument and takes the assembly-qualified
		// StringToTypeConverterBase name that the property's TypeConverterAttribute also uses.
		nodeInfo.AddValueInfo("PropertyEditorTypes", typeof(IEnumerable<Type>), false, true, "", "");
		nodeInfo.AddDefaultValue("PropertyEditorTypes", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetPropertyEditorTypesDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("PropertyEditorType", typeof(Type), false, false, "PropertyEditorTypes", "DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
		// Here the persistent path calculator wraps a ModelValueDefaultCalculator. The editor
		// type's default therefore comes from ModelColumnDomainLogic.Get_PropertyEditorType, not
		// from the member.
		nodeInfo.AddDefaultValue("PropertyEditorType", new DevExpress.ExpressApp.Model.Core.ModelValuePersistentPathCalculator(new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetPropertyEditorTypeDefaultValue)));
		// AllowClear is a boolean default computed by ModelMemberViewItemDomainLogic and does not
		// pass the "ModelMember" argument.
		nodeInfo.AddValueInfo("AllowClear", typeof(bool), false, false, "", "");
		nodeInfo.AddDefaultValue("AllowClear", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetAllowClearDefaultValue));
		nodeInfo.AddValueInfo("NullText", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("NullText", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetNullTextDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("ToolTip", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("ToolTip", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetToolTipDefaultValue), "ModelMember");
		// OwnerBand is paired with the Bands list, the same way View is paired with Views, and
		// uses a persistent path calculator without an inner one.
		nodeInfo.AddValueInfo("OwnerBand", typeof(DevExpress.ExpressApp.Model.IModelBand), false, false, "Bands", "");
		nodeInfo.AddDefaultValue("OwnerBand", new DevExpress.ExpressApp.Model.Core.ModelValuePersistentPathCalculator());
		nodeInfo.AddValueInfo("Bands", typeof(DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelBand>), false, true, "", "");
		nodeInfo.AddDefaultValue("Bands", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetBandsDefaultValue));
		// RowIndex has no registered default.
		nodeInfo.AddValueInfo("RowIndex", typeof(int), false, false, "", "");
		nodeInfo.AddValueInfo("BandColumnRowCount", typeof(int), false, false, "", "");
		// The XML name registered for BandColumnRowCount is the same as its key. The constant
		// default of 1 matches the property's DefaultValueAttribute.
		nodeInfo.AddXmlName("BandColumnRowCount", "BandColumnRowCount");
		nodeInfo.AddDefaultValue("BandColumnRowCount", 1);
		// The three group-summary values, CustomHeight and AllNodesSummary have no registered
		// defaults.
		nodeInfo.AddValueInfo("GroupSummaryType", typeof(DevExpress.ExpressApp.Model.SummaryType), false, false, "", "");
		nodeInfo.AddValueInfo("GroupSummaryFieldName", typeof(string), false, false, "", "");
		nodeInfo.AddValueInfo("GroupSummarySortOrder", typeof(DevExpress.Data.ColumnSortOrder), false, false, "", "");
		nodeInfo.AddValueInfo("CustomHeight", typeof(int), false, false, "", "");
		nodeInfo.AddValueInfo("AllNodesSummary", typeof(bool), false, false, "", "");
		// LinkViews and LinkView repeat the list-plus-selection pairing. LinkView's default is
		// computed by ModelPropertyEditorLinkViewDomainLogic through a wrapped calculator.
		nodeInfo.AddValueInfo("LinkViews", typeof(DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelListView>), false, true, "", "");
		nodeInfo.AddDefaultValue("LinkViews", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetLinkViewsDefaultValue));
		nodeInfo.AddValueInfo("LinkView", typeof(DevExpress.ExpressApp.Model.IModelListView), false, false, "LinkViews", "");
		nodeInfo.AddDefaultValue("LinkView", new DevExpress.ExpressApp.Model.Core.ModelValuePersistentPathCalculator(new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetLinkViewDefaultValue)));
		nodeInfo.AddValueInfo("ToolTipTitle", typeof(string), true, false, "", "");
		// ToolTipTitle and ToolTipIconType pass "ModelMember" because their calculators read it,
		// although they cast it to IModelToolTipOptions first.
		nodeInfo.AddDefaultValue("ToolTipTitle", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetToolTipTitleDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("ToolTipIconType", typeof(DevExpress.Persistent.Base.ToolTipIconType), false, false, "", "");
		nodeInfo.AddDefaultValue("ToolTipIconType", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetToolTipIconTypeDefaultValue), "ModelMember");
		// MaskSettings is flagged like the other localizable strings. Its last argument is the
		// same MaskSettingsTypeConverter name used by the property's TypeConverterAttribute.
		nodeInfo.AddValueInfo("MaskSettings", typeof(string), true, false, "", "DevExpress.ExpressApp.Win.SystemModule.MaskSettingsTypeConverter, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
		nodeInfo.AddDefaultValue("MaskSettings", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetMaskSettingsDefaultValue));
		// Index gets only a default calculator here. The explicit IModelColumn.Index property
		// reads it as int? and substitutes -1 when that read gives null.
		nodeInfo.AddDefaultValue("Index", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(ModelColumn.GetIndexDefaultValue));
	}
	/// <summary>
	/// Every static calculator casts the node to ModelColumn. Registering one for a node of another
	/// type would throw InvalidCastException when the default is first computed.
	/// </summary>
	public static object GetWidthDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetWidthDefaultValue();
	}
	/// <summary>
	/// Returns object, so the int from Get_Width is boxed. GetValue&lt;int&gt; then unboxes it for
	/// the Width property.
	/// </summary>
	private object GetWidthDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelColumnDomainLogic.Get_Width(this);
	}
	public static object GetGroupIntervalDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetGroupIntervalDefaultValue();
	}
	/// <summary>
	/// Hands this node to the domain logic so the grouping interval can be derived from the node's
	/// other values.
	/// </summary>
	private object GetGroupIntervalDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelColumnDomainLogic.Get_GroupInterval(this);
	}
	public static object GetFieldNameDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetFieldNameDefaultValue();
	}
	/// <summary>
	/// FieldName has no setter. This computed value is what the FieldName property reads unless
	/// something stores a value directly on the node.
	/// </summary>
	private object GetFieldNameDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelColumnDomainLogic.Get_FieldName(this);
	}
	public static object GetModelMemberDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetModelMemberDefaultValue();
	}
	/// <summary>
	/// This is the only calculator that uses the memberViewItemLogic instance. The constructor must
	/// have set that field before ModelMember is first read, or this call would throw
	/// NullReferenceException.
	/// </summary>
	private object GetModelMemberDefaultValue() {
		return memberViewItemLogic.Get_ModelMember(this);
	}
	public static object GetDataSourcePropertyDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetDataSourcePropertyDefaultValue();
	}
	/// <summary>
	/// Static domain-logic call: no instance state is involved, only the node passed as this.
	/// </summary>
	private object GetDataSourcePropertyDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_DataSourceProperty(this);
	}
	public static object GetDataSourceCriteriaPropertyDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetDataSourceCriteriaPropertyDefaultValue();
	}
	private object GetDataSourceCriteriaPropertyDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_DataSourceCriteriaProperty(this);
	}
	public static object GetMaxLengthDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetMaxLengthDefaultValue();
	}
	private object GetMaxLengthDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_MaxLength(this);
	}
	public static object GetViewsDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetViewsDefaultValue();
	}
	/// <summary>
	/// Returns the candidate views that the View setting may refer to.
	/// </summary>
	private object GetViewsDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_Views(this);
	}
	public static object GetParentViewDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetParentViewDefaultValue();
	}
	/// <summary>
	/// Computes the view that contains this column. It is exposed through the read-only ParentView
	/// property.
	/// </summary>
	private object GetParentViewDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_ParentView(this);
	}
	public static object GetImageEditorCustomHeightDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetImageEditorCustomHeightDefaultValue();
	}
	private object GetImageEditorCustomHeightDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_ImageEditorCustomHeight(this);
	}
	public static object GetImageEditorModeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetImageEditorModeDefaultValue();
	}
	/// <summary>
	/// Unlike the image-editor sizes, the mode comes from ModelColumnDomainLogic, the same class
	/// used for Width and GroupInterval.
	/// </summary>
	private object GetImageEditorModeDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelColumnDomainLogic.Get_ImageEditorMode(this);
	}
	public static object GetImageEditorFixedWidthDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetImageEditorFixedWidthDefaultValue();
	}
	private object GetImageEditorFixedWidthDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_ImageEditorFixedWidth(this);
	}
	public static object GetImageEditorFixedHeightDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetImageEditorFixedHeightDefaultValue();
	}
	private object GetImageEditorFixedHeightDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_ImageEditorFixedHeight(this);
	}
	public static object GetEditMaskDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetEditMaskDefaultValue();
	}
	/// <summary>
	/// Reads ModelMember through the interface so the same pattern works for every copied setting.
	/// For example, a member with EditMask "d" yields "d", and with no member the column's default
	/// mask is null.
	/// </summary>
	private object GetEditMaskDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.EditMask : null;
	}
	public static object GetEditMaskTypeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetEditMaskTypeDefaultValue();
	}
	/// <summary>
	/// With no member, default(EditMaskType) is returned, which is the enum's zero value. It is
	/// boxed as object like the other results.
	/// </summary>
	private object GetEditMaskTypeDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.EditMaskType : default(DevExpress.ExpressApp.Editors.EditMaskType);
	}
	public static object GetIsPasswordDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetIsPasswordDefaultValue();
	}
	/// <summary>
	/// With no member, false is returned. A column without a resolvable member is therefore never
	/// treated as a password field unless a value is stored on the node.
	/// </summary>
	private object GetIsPasswordDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.IsPassword : false;
	}
	public static object GetDisplayFormatDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetDisplayFormatDefaultValue();
	}
	/// <summary>
	/// Copies the member's DisplayFormat, or null when ModelMember is null. A stored value on the
	/// column takes over from this default.
	/// </summary>
	private object GetDisplayFormatDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.DisplayFormat : null;
	}
	public static object GetCaptionDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetCaptionDefaultValue();
	}
	/// <summary>
	/// The column caption defaults to the member caption. Example: a member captioned "Name" gives
	/// a column captioned "Name" until a caption is stored on the column.
	/// </summary>
	private object GetCaptionDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.Caption : null;
	}
	public static object GetRowCountDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetRowCountDefaultValue();
	}
	/// <summary>
	/// Example: a member with RowCount 3 gives 3; with ModelMember null the result is 0, boxed as
	/// object.
	/// </summary>
	private object GetRowCountDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.RowCount : 0;
	}
	public static object GetAllowEditDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetAllowEditDefaultValue();
	}
	/// <summary>
	/// AllowEdit falls back to false, so a column with no member is read-only by default.
	/// </summary>
	private object GetAllowEditDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.AllowEdit : false;
	}
	public static object GetLookupPropertyDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetLookupPropertyDefaultValue();
	}
	/// <summary>
	/// Copies the member's LookupProperty; null when no member is resolved.
	/// </summary>
	private object GetLookupPropertyDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.LookupProperty : null;
	}
	public static object GetDataSourcePropertyIsNullModeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetDataSourcePropertyIsNullModeDefaultValue();
	}
	/// <summary>
	/// Falls back to SelectAll rather than to the enum's default, unlike the other copied enum
	/// settings in this class.
	/// </summary>
	private object GetDataSourcePropertyIsNullModeDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.DataSourcePropertyIsNullMode : DevExpress.Persistent.Base.DataSourcePropertyIsNullMode.SelectAll;
	}
	public static object GetDataSourcePropertyIsNullCriteriaDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetDataSourcePropertyIsNullCriteriaDefaultValue();
	}
	/// <summary>
	/// Both criteria strings copy the member's value or return null. They are stored as strings,
	/// not as parsed criteria objects.
	/// </summary>
	private object GetDataSourcePropertyIsNullCriteriaDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.DataSourcePropertyIsNullCriteria : null;
	}
	public static object GetDataSourceCriteriaDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetDataSourceCriteriaDefaultValue();
	}
	private object GetDataSourceCriteriaDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.DataSourceCriteria : null;
	}
	public static object GetCaptionForTrueDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetCaptionForTrueDefaultValue();
	}
	/// <summary>
	/// Each of the four Boolean caption and image defaults copies the member's value, or null when
	/// there is no member.
	/// </summary>
	private object GetCaptionForTrueDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.CaptionForTrue : null;
	}
	public static object GetCaptionForFalseDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetCaptionForFalseDefaultValue();
	}
	private object GetCaptionForFalseDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.CaptionForFalse : null;
	}
	public static object GetImageForTrueDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetImageForTrueDefaultValue();
	}
	private object GetImageForTrueDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.ImageForTrue : null;
	}
	public static object GetImageForFalseDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetImageForFalseDefaultValue();
	}
	private object GetImageForFalseDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.ImageForFalse : null;
	}
	public static object GetImageSizeModeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetImageSizeModeDefaultValue();
	}
	/// <summary>
	/// Uses default(ImageSizeMode) as the fallback, the same pattern as EditMaskType and
	/// LookupEditorMode.
	/// </summary>
	private object GetImageSizeModeDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.ImageSizeMode : default(DevExpress.Persistent.Base.ImageSizeMode);
	}
	public static object GetPredefinedValuesDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetPredefinedValuesDefaultValue();
	}
	/// <summary>
	/// Copies the semicolon-separated string from the member unchanged; no splitting happens here.
	/// </summary>
	private object GetPredefinedValuesDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.PredefinedValues : null;
	}
	public static object GetLookupEditorModeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetLookupEditorModeDefaultValue();
	}
	private object GetLookupEditorModeDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.LookupEditorMode : default(DevExpress.Persistent.Base.LookupEditorMode);
	}
	public static object GetImmediatePostDataDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetImmediatePostDataDefaultValue();
	}
	/// <summary>
	/// ImmediatePostData falls back to false when no member is resolved.
	/// </summary>
	private object GetImmediatePostDataDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.ImmediatePostData : false;
	}
	public static object GetPropertyEditorTypesDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetPropertyEditorTypesDefaultValue();
	}
	/// <summary>
	/// The candidate editor types come straight from the member, or null when none is resolved. The
	/// PropertyEditorTypes property can therefore return null.
	/// </summary>
	private object GetPropertyEditorTypesDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.PropertyEditorTypes : null;
	}
	public static object GetPropertyEditorTypeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetPropertyEditorTypeDefaultValue();
	}
	/// <summary>
	/// The chosen editor type is computed by ModelColumnDomainLogic, not copied from the member,
	/// even though the candidate list is copied.
	/// </summary>
	private object GetPropertyEditorTypeDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelColumnDomainLogic.Get_PropertyEditorType(this);
	}
	public static object GetAllowClearDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetAllowClearDefaultValue();
	}
	private object GetAllowClearDefaultValue() {
		// AllowClear goes through static domain logic rather than through ModelMember, so it has
		// no null-member fallback in this class.
		return DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic.Get_AllowClear(this);
	}
	public static object GetNullTextDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetNullTextDefaultValue();
	}
	/// <summary>
	/// NullText and ToolTip copy the member's strings and return null when there is no member.
	/// </summary>
	private object GetNullTextDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.NullText : null;
	}
	public static object GetToolTipDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetToolTipDefaultValue();
	}
	private object GetToolTipDefaultValue() {
		IModelCommonMemberViewItem item = ModelMember;
		return (item != null) ? item.ToolTip : null;
	}
	public static object GetBandsDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetBandsDefaultValue();
	}
	/// <summary>
	/// Bands come from ModelBandedLayoutItemDomainLogic, matching the IModelBandedLayoutItem
	/// interface the class implements.
	/// </summary>
	private object GetBandsDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelBandedLayoutItemDomainLogic.Get_Bands(this);
	}
	public static object GetLinkViewsDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetLinkViewsDefaultValue();
	}
	/// <summary>
	/// Both link-view defaults come from ModelPropertyEditorLinkViewDomainLogic, matching the
	/// IModelPropertyEditorLinkView interface.
	/// </summary>
	private object GetLinkViewsDefaultValue() {
		return DevExpress.ExpressApp.SystemModule.ModelPropertyEditorLinkViewDomainLogic.Get_LinkViews(this);
	}
	public static object GetLinkViewDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetLinkViewDefaultValue();
	}
	private object GetLinkViewDefaultValue() {
		return DevExpress.ExpressApp.SystemModule.ModelPropertyEditorLinkViewDomainLogic.Get_LinkView(this);
	}
	public static object GetToolTipTitleDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetToolTipTitleDefaultValue();
	}
	/// <summary>
	/// Uses an as-cast, so the result is null both when ModelMember is null and when the member
	/// does not implement IModelToolTipOptions.
	/// </summary>
	private object GetToolTipTitleDefaultValue() {
		IModelToolTipOptions item = ModelMember as IModelToolTipOptions;
		return (item != null) ? item.ToolTipTitle : null;
	}
	public static object GetToolTipIconTypeDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetToolTipIconTypeDefaultValue();
	}
	/// <summary>
	/// Falls back to default(ToolTipIconType) under the same two conditions as the title.
	/// </summary>
	private object GetToolTipIconTypeDefaultValue() {
		IModelToolTipOptions item = ModelMember as IModelToolTipOptions;
		return (item != null) ? item.ToolTipIconType : default(DevExpress.Persistent.Base.ToolTipIconType);
	}
	public static object GetMaskSettingsDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetMaskSettingsDefaultValue();
	}
	/// <summary>
	/// The mask-settings default is computed by MaskSettingsLogic from the Win system module,
	/// matching the IModelMaskSettings interface.
	/// </summary>
	private object GetMaskSettingsDefaultValue() {
		return DevExpress.ExpressApp.Win.SystemModule.MaskSettingsLogic.Get_MaskSettings(this);
	}
	public static object GetIndexDefaultValue(DevExpress.ExpressApp.Model.Core.ModelNode node) {
		return ((ModelColumn)node).GetIndexDefaultValue();
	}
	/// <summary>
	/// The result becomes the column's default Index. Because the getter reads int?, a null here
	/// surfaces as -1.
	/// </summary>
	private object GetIndexDefaultValue() {
		return DevExpress.ExpressApp.Model.DomainLogics.ModelColumnDomainLogic.Get_Index(this);
	}
	/// <summary>
	/// Passes node info and id to ModelNode unchanged, then creates the domain-logic instance that
	/// GetModelMemberDefaultValue depends on.
	/// </summary>
	public ModelColumn(DevExpress.ExpressApp.Model.Core.ModelNodeInfo nodeInfo, string nodeId) : 
			base(nodeInfo, nodeId) {
		// Each column gets its own ModelMemberViewItemDomainLogic instance. The field is never
		// reassigned in this class.
		memberViewItemLogic = new DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic();
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the width of the current column, in pixels.")]
	[System.ComponentModel.CategoryAttribute("Layout")]
	public int Width {
		// Reads the stored width, or the value from GetWidthDefaultValue when none is stored.
		get {
			return this.GetValue<int>("Width");
		}
		set {
			this.SetValue<int>("Width", value);
		}
	}
	/// <summary>
	/// The attribute value matches the None constant registered in InitializeNodeInfo, so the
	/// registration and the attribute agree on what counts as the default.
	/// </summary>
	[System.ComponentModel.DescriptionAttribute("Specifies the sorting type for the current column.")]
	[System.ComponentModel.DefaultValueAttribute(DevExpress.Data.ColumnSortOrder.None)]
	[System.ComponentModel.CategoryAttribute("Behavior")]
	public DevExpress.Data.ColumnSortOrder SortOrder {
		get {
			return this.GetValue<DevExpress.Data.ColumnSortOrder>("SortOrder");
		}
		set {
			this.SetValue<DevExpress.Data.ColumnSortOrder>("SortOrder", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the sequence of column sorting.")]
	[System.ComponentModel.DefaultValueAttribute(-1)]
	[System.ComponentModel.CategoryAttribute("Behavior")]
	public int SortIndex {
		get {
			return this.GetValue<int>("SortIndex");
		}
		set {
			this.SetValue<int>("SortIndex", value);
		}
	}
	/// <summary>
	/// Combined with SortIndex, -1 marks a column that is neither sorted nor grouped.
	/// </summary>
	[System.ComponentModel.DescriptionAttribute("Specifies the sequence of column grouping, when nested grouping is applied.")]
	[System.ComponentModel.DefaultValueAttribute(-1)]
	[System.ComponentModel.CategoryAttribute("Behavior")]
	public int GroupIndex {
		get {
			return this.GetValue<int>("GroupIndex");
		}
		set {
			this.SetValue<int>("GroupIndex", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the group interval.")]
	[System.ComponentModel.DefaultValueAttribute(default(DevExpress.ExpressApp.Model.GroupInterval))]
	[System.ComponentModel.CategoryAttribute("Behavior")]
	public DevExpress.ExpressApp.Model.GroupInterval GroupInterval {
		get {
			return this.GetValue<DevExpress.ExpressApp.Model.GroupInterval>("GroupInterval");
		}
		set {
			this.SetValue<DevExpress.ExpressApp.Model.GroupInterval>("GroupInterval", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Provides access to the Summary child node.")]
	public DevExpress.ExpressApp.Model.IModelColumnSummary Summary {
		// Reads the child node through the indexer and casts it to IModelColumnSummary. The
		// ModelColumnSummary type registered for "Summary" must implement that interface for the
		// cast to succeed.
		get {
			return (DevExpress.ExpressApp.Model.IModelColumnSummary)this["Summary"];
		}
	}
	/// <summary>
	/// Getter only. The value is the one computed by ModelColumnDomainLogic.Get_FieldName.
	/// </summary>
	public string FieldName {
		get {
			return this.GetValue<string>("FieldName");
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the property that the current Property Editor displays in a UI.")]
	[System.ComponentModel.CategoryAttribute("Data")]
	public DevExpress.ExpressApp.Model.IModelMember ModelMember {
		// Read-only here. Its value drives many of the defaults above, so a null ModelMember makes
		// those defaults fall back to null, false, 0 or an enum default.
		get {
			return this.GetValue<DevExpress.ExpressApp.Model.IModelMember>("ModelMember");
		}
	}
	/// <summary>
	/// Explicit implementation: stored as int? so an absent value can be told apart. For example,
	/// nothing stored and a null default read -1, while a stored 2 reads 2.
	/// </summary>
	int DevExpress.ExpressApp.Model.IModelColumn.Index { get => GetValue<int?>("Index") ?? -1; set => SetValue<int?>("Index", value); }
	/// <summary>
	/// Null-conditional: with no ModelMember this returns null instead of throwing.
	/// </summary>
	DevExpress.ExpressApp.DC.IMemberInfo DevExpress.ExpressApp.Model.IModelColumn.MemberInfo => ModelMember?.MemberInfo;
	[System.ComponentModel.DescriptionAttribute("Specifies the property that the current Property Editor must display, instead of its predefined property.")]
	[System.ComponentModel.CategoryAttribute("Data")]
	public string DataSourceProperty {
		// Read from the value store; when nothing is stored it comes from
		// ModelMemberViewItemDomainLogic.Get_DataSourceProperty.
		get {
			return this.GetValue<string>("DataSourceProperty");
		}
		set {
			this.SetValue<string>("DataSourceProperty", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the name of the property of the CriteriaOperator type, whose value is used to filter a Lookup Property Editor displayed for the current property.")]
	[System.ComponentModel.CategoryAttribute("Data")]
	public string DataSourceCriteriaProperty {
		get {
			return this.GetValue<string>("DataSourceCriteriaProperty");
		}
		set {
			this.SetValue<string>("DataSourceCriteriaProperty", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the name of the property that the current column displays in a UI.")]
	[System.ComponentModel.CategoryAttribute("Data")]
	public string PropertyName {
		// No default is registered, so this returns only what is stored for "PropertyName".
		get {
			return this.GetValue<string>("PropertyName");
		}
		set {
			this.SetValue<string>("PropertyName", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the maximum number of characters that users can type in the Property Editor.")]
	[System.ComponentModel.CategoryAttribute("Layout")]
	public int MaxLength {
		get {
			return this.GetValue<int>("MaxLength");
		}
		set {
			this.SetValue<int>("MaxLength", value);
		}
	}
	/// <summary>
	/// Read-only list computed by domain logic; View is the selection within it.
	/// </summary>
	public DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelView> Views {
		get {
			return this.GetValue<DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelView>>("Views");
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies a View  for a Property Editor to display. Has effect for the ListPropertyEditor, DetailPropertyEditor, ObjectPropertyEditor, and LookupPropertyEditor types.")]
	[System.ComponentModel.CategoryAttribute("Appearance")]
	public DevExpress.ExpressApp.Model.IModelView View {
		// Read and written under "View", whose default is resolved through
		// ModelValuePersistentPathCalculator.
		get {
			return this.GetValue<DevExpress.ExpressApp.Model.IModelView>("View");
		}
		set {
			this.SetValue<DevExpress.ExpressApp.Model.IModelView>("View", value);
		}
	}
	/// <summary>
	/// Read-only. Computed from this node by ModelMemberViewItemDomainLogic.
	/// </summary>
	public DevExpress.ExpressApp.Model.IModelView ParentView {
		get {
			return this.GetValue<DevExpress.ExpressApp.Model.IModelView>("ParentView");
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the height of inplace Image Property Editors.")]
	[System.ComponentModel.CategoryAttribute("Layout")]
	public int ImageEditorCustomHeight {
		get {
			return this.GetValue<int>("ImageEditorCustomHeight");
		}
		set {
			this.SetValue<int>("ImageEditorCustomHeight", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the repository item used to display the current property in List Views.")]
	[System.ComponentModel.CategoryAttribute("Appearance")]
	public DevExpress.Persistent.Base.ImageEditorMode ImageEditorMode {
		get {
			return this.GetValue<DevExpress.Persistent.Base.ImageEditorMode>("ImageEditorMode");
		}
		set {
			this.SetValue<DevExpress.Persistent.Base.ImageEditorMode>("ImageEditorMode", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the fixed width of the current Property Editor.")]
	[System.ComponentModel.CategoryAttribute("Layout")]
	public int ImageEditorFixedWidth {
		get {
			return this.GetValue<int>("ImageEditorFixedWidth");
		}
		set {
			this.SetValue<int>("ImageEditorFixedWidth", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the fixed height of the current Property Editor.")]
	[System.ComponentModel.CategoryAttribute("Layout")]
	public int ImageEditorFixedHeight {
		get {
			return this.GetValue<int>("ImageEditorFixedHeight");
		}
		set {
			this.SetValue<int>("ImageEditorFixedHeight", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies a mask expression for a Property Editor.")]
	[System.ComponentModel.CategoryAttribute("Format")]
	[System.ComponentModel.LocalizableAttribute(true)]
	public string EditMask {
		// Localizable and flagged as such in the registration. Unless stored, it follows
		// ModelMember's EditMask.
		get {
			return this.GetValue<string>("EditMask");
		}
		set {
			this.SetValue<string>("EditMask", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the edit mask type of a value in the current Property Editor.")]
	[System.ComponentModel.CategoryAttribute("Format")]
	public DevExpress.ExpressApp.Editors.EditMaskType EditMaskType {
		get {
			// Defaults to the member's mask type or the enum's default value.
			return this.GetValue<DevExpress.ExpressApp.Editors.EditMaskType>("EditMaskType");
		}
		set {
			this.SetValue<DevExpress.ExpressApp.Editors.EditMaskType>("EditMaskType", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies whether the current Property Editor displays a password to determine whether its value should be typed as a password.")]
	[System.ComponentModel.CategoryAttribute("Behavior")]
	public bool IsPassword {
		get {
			// Defaults to the member's IsPassword, or false without a member.
			return this.GetValue<bool>("IsPassword");
		}
		set {
			this.SetValue<bool>("IsPassword", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies a display format pattern for a Property Editor‘s value.")]
	[System.ComponentModel.CategoryAttribute("Format")]
	[System.ComponentModel.LocalizableAttribute(true)]
	public string DisplayFormat {
		// Stored under "DisplayFormat". The default copies the member's format string.
		get {
			return this.GetValue<string>("DisplayFormat");
		}
		set {
			this.SetValue<string>("DisplayFormat", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the caption of the current Property Editor.")]
	[System.ComponentModel.LocalizableAttribute(true)]
	public string Caption {
		// Localizable string with a default taken from the member caption.
		get {
			return this.GetValue<string>("Caption");
		}
		set {
			this.SetValue<string>("Caption", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the row count of a Property Editor.")]
	[System.ComponentModel.CategoryAttribute("Layout")]
	public int RowCount {
		// Defaults to the member's RowCount, or 0 without a member.
		get {
			return this.GetValue<int>("RowCount");
		}
		set {
			this.SetValue<int>("RowCount", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies whether or not the current Property Editor should be read-only.")]
	[System.ComponentModel.CategoryAttribute("Behavior")]
	public bool AllowEdit {
		// Defaults to the member's AllowEdit, or false without a member.
		get {
			return this.GetValue<bool>("AllowEdit");
		}
		set {
			this.SetValue<bool>("AllowEdit", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the property whose value is displayed in the text editor of the current Property Editor, if it represents a Lookup Property Editor.")]
	[System.ComponentModel.CategoryAttribute("Data")]
	public string LookupProperty {
		get {
			return this.GetValue<string>("LookupProperty");
		}
		set {
			this.SetValue<string>("LookupProperty", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies objects displayed in the current Lookup Property Editor, when the IModelMemberViewItem.DataSourceProperty property is null (Nothing in VB).")]
	[System.ComponentModel.CategoryAttribute("Data")]
	public DevExpress.Persistent.Base.DataSourcePropertyIsNullMode DataSourcePropertyIsNullMode {
		// Defaults to the member's mode, or SelectAll when there is no member.
		get {
			return this.GetValue<DevExpress.Persistent.Base.DataSourcePropertyIsNullMode>("DataSourcePropertyIsNullMode");
		}
		set {
			this.SetValue<DevExpress.Persistent.Base.DataSourcePropertyIsNullMode>("DataSourcePropertyIsNullMode", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the criteria upon which a list of objects is formed in the current lookup Property Editor.")]
	[System.ComponentModel.CategoryAttribute("Data")]
	[System.ComponentModel.EditorAttribute("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
	public string DataSourcePropertyIsNullCriteria {
		get {
			// Kept as a plain string; the EditorAttribute only affects how it is edited in a
			// designer.
			return this.GetValue<string>("DataSourcePropertyIsNullCriteria");
		}
		set {
			this.SetValue<string>("DataSourcePropertyIsNullCriteria", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies filtering criteria for the current Property Editor, if it displays a reference property.")]
	[System.ComponentModel.CategoryAttribute("Data")]
	[System.ComponentModel.EditorAttribute("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
	public string DataSourceCriteria {
		get {
			return this.GetValue<string>("DataSourceCriteria");
		}
		set {
			this.SetValue<string>("DataSourceCriteria", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the caption for the true value of the current Property Editor, if this Property Editor displays a property of the Boolean type.")]
	[System.ComponentModel.LocalizableAttribute(true)]
	[System.ComponentModel.CategoryAttribute("Appearance")]
	public string CaptionForTrue {
		// Localizable; defaults to the member's CaptionForTrue or null.
		get {
			return this.GetValue<string>("CaptionForTrue");
		}
		set {
			this.SetValue<string>("CaptionForTrue", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the caption for the false value of the current Property Editor, if this Property Editor displays a property of the Boolean type.")]
	[System.ComponentModel.LocalizableAttribute(true)]
	[System.ComponentModel.CategoryAttribute("Appearance")]
	public string CaptionForFalse {
		// Localizable; defaults to the member's CaptionForFalse or null.
		get {
			return this.GetValue<string>("CaptionForFalse");
		}
		set {
			this.SetValue<string>("CaptionForFalse", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the name of the image that is displayed for the property’s True value.")]
	[System.ComponentModel.CategoryAttribute("Appearance")]
	[System.ComponentModel.EditorAttribute("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
	public string ImageForTrue {
		// Stores an image name string, defaulting to the member's ImageForTrue.
		get {
			return this.GetValue<string>("ImageForTrue");
		}
		set {
			this.SetValue<string>("ImageForTrue", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the name of the image that is displayed for the property’s False value.")]
	[System.ComponentModel.EditorAttribute("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
	[System.ComponentModel.CategoryAttribute("Appearance")]
	public string ImageForFalse {
		// Stores an image name string, defaulting to the member's ImageForFalse.
		get {
			return this.GetValue<string>("ImageForFalse");
		}
		set {
			this.SetValue<string>("ImageForFalse", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies how the current Property Editor must resize images.")]
	[System.ComponentModel.CategoryAttribute("Behavior")]
	[System.ComponentModel.DefaultValueAttribute(DevExpress.Persistent.Base.ImageSizeMode.Zoom)]
	public DevExpress.Persistent.Base.ImageSizeMode ImageSizeMode {
		// The value comes from the store or from the member's ImageSizeMode, with
		// default(ImageSizeMode) when no member is resolved.
		get {
			return this.GetValue<DevExpress.Persistent.Base.ImageSizeMode>("ImageSizeMode");
		}
		set {
			this.SetValue<DevExpress.Persistent.Base.ImageSizeMode>("ImageSizeMode", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies predefined values for the current Property Editor, separated by semicolons.")]
	[System.ComponentModel.LocalizableAttribute(true)]
	[System.ComponentModel.CategoryAttribute("Data")]
	public string PredefinedValues {
		// Semicolon-separated values are stored as one string, defaulting to the member's
		// PredefinedValues.
		get {
			return this.GetValue<string>("PredefinedValues");
		}
		set {
			this.SetValue<string>("PredefinedValues", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the mode of the current Lookup Property Editor.")]
	[System.ComponentModel.CategoryAttribute("Behavior")]
	public DevExpress.Persistent.Base.LookupEditorMode LookupEditorMode {
		// Defaults to the member's LookupEditorMode, or default(LookupEditorMode) without a
		// member.
		get {
			return this.GetValue<DevExpress.Persistent.Base.LookupEditorMode>("LookupEditorMode");
		}
		set {
			this.SetValue<DevExpress.Persistent.Base.LookupEditorMode>("LookupEditorMode", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies whether the property editor’s control value should be passed to the property of a bound object as soon as possible when the value is changed by user. For instance, it allows you to enforce updating other displayed values that are calculated based on the current property.")]
	[System.ComponentModel.CategoryAttribute("Behavior")]
	public bool ImmediatePostData {
		// Defaults to the member's ImmediatePostData, or false without a member.
		get {
			return this.GetValue<bool>("ImmediatePostData");
		}
		set {
			this.SetValue<bool>("ImmediatePostData", value);
		}
	}
	/// <summary>
	/// Read-only list of candidate editor types copied from the member. It is null when ModelMember
	/// is null.
	/// </summary>
	public System.Collections.Generic.IEnumerable<Type> PropertyEditorTypes {
		get {
			return this.GetValue<System.Collections.Generic.IEnumerable<Type>>("PropertyEditorTypes");
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the Property Editor that is used for the current property in a UI.")]
	[System.ComponentModel.TypeConverterAttribute("DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
	[System.ComponentModel.RefreshPropertiesAttribute(RefreshProperties.All)]
	[System.ComponentModel.CategoryAttribute("Appearance")]
	public Type PropertyEditorType {
		get {
			// The default comes from ModelColumnDomainLogic.Get_PropertyEditorType through the
			// persistent path calculator.
			return this.GetValue<Type>("PropertyEditorType");
		}
		set {
			this.SetValue<Type>("PropertyEditorType", value);
		}
	}
	[System.ComponentModel.CategoryAttribute("Behavior")]
	[System.ComponentModel.DescriptionAttribute("Specifies whether or not a user can clear a value in the lookup editor.")]
	public bool AllowClear {
		// The default comes from ModelMemberViewItemDomainLogic.Get_AllowClear.
		get {
			return this.GetValue<bool>("AllowClear");
		}
		set {
			this.SetValue<bool>("AllowClear", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the text that a Property Editor displays when its value is null or String.Empty. WinForms Property Editors also show this text if their value is DBNull.Value")]
	[System.ComponentModel.CategoryAttribute("Misc")]
	[System.ComponentModel.LocalizableAttribute(true)]
	public string NullText {
		get {
			// Localizable; defaults to the member's NullText or null.
			return this.GetValue<string>("NullText");
		}
		set {
			this.SetValue<string>("NullText", value);
		}
	}
	[System.ComponentModel.EditorAttribute("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
	[System.ComponentModel.DescriptionAttribute("Specifies the tooltip text.")]
	[System.ComponentModel.LocalizableAttribute(true)]
	[System.ComponentModel.DefaultValueAttribute("")]
	public string ToolTip {
		get {
			// The default copies the member's ToolTip and is null without a member.
			return this.GetValue<string>("ToolTip");
		}
		set {
			this.SetValue<string>("ToolTip", value);
		}
	}
	public DevExpress.ExpressApp.Model.IModelBand OwnerBand {
		get {
			// A reference to a band chosen from the Bands list; stored and read under "OwnerBand".
			return this.GetValue<DevExpress.ExpressApp.Model.IModelBand>("OwnerBand");
		}
		set {
			this.SetValue<DevExpress.ExpressApp.Model.IModelBand>("OwnerBand", value);
		}
	}
	/// <summary>
	/// Read-only list of bands computed by ModelBandedLayoutItemDomainLogic.
	/// </summary>
	public DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelBand> Bands {
		get {
			return this.GetValue<DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelBand>>("Bands");
		}
	}
	[System.ComponentModel.CategoryAttribute("Layout")]
	[System.ComponentModel.DescriptionAttribute("Specifies the vertical position of the column header within a band.")]
	public int RowIndex {
		// No default is registered, so only a stored value applies.
		get {
			return this.GetValue<int>("RowIndex");
		}
		set {
			this.SetValue<int>("RowIndex", value);
		}
	}
	[System.ComponentModel.DefaultValueAttribute(1)]
	[System.ComponentModel.CategoryAttribute("Layout")]
	[System.ComponentModel.DescriptionAttribute("Specifies the Band Header height in rows.")]
	public int BandColumnRowCount {
		get {
			// The registered default of 1 matches the DefaultValueAttribute above.
			return this.GetValue<int>("BandColumnRowCount");
		}
		set {
			this.SetValue<int>("BandColumnRowCount", value);
		}
	}
	/// <summary>
	/// GroupSummaryType, GroupSummaryFieldName and GroupSummarySortOrder have no registered
	/// defaults and are plain stored values.
	/// </summary>
	public DevExpress.ExpressApp.Model.SummaryType GroupSummaryType {
		get {
			return this.GetValue<DevExpress.ExpressApp.Model.SummaryType>("GroupSummaryType");
		}
		set {
			this.SetValue<DevExpress.ExpressApp.Model.SummaryType>("GroupSummaryType", value);
		}
	}
	public string GroupSummaryFieldName {
		get {
			return this.GetValue<string>("GroupSummaryFieldName");
		}
		set {
			this.SetValue<string>("GroupSummaryFieldName", value);
		}
	}
	public DevExpress.Data.ColumnSortOrder GroupSummarySortOrder {
		get {
			return this.GetValue<DevExpress.Data.ColumnSortOrder>("GroupSummarySortOrder");
		}
		set {
			this.SetValue<DevExpress.Data.ColumnSortOrder>("GroupSummarySortOrder", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the Rich Text Editor cell height in pixels. When set to -1, the editor’s height is calculated automatically based on the editor’s contents.")]
	[System.ComponentModel.CategoryAttribute("Office Settings")]
	public int CustomHeight {
		// No registered default; the value is stored and read under "CustomHeight".
		get {
			return this.GetValue<int>("CustomHeight");
		}
		set {
			this.SetValue<int>("CustomHeight", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies whether the current column’s summary is calculated against all tree list nodes or against root nodes only.")]
	[System.ComponentModel.CategoryAttribute("Behavior")]
	public bool AllNodesSummary {
		// No registered default; the value is stored and read under "AllNodesSummary".
		get {
			return this.GetValue<bool>("AllNodesSummary");
		}
		set {
			this.SetValue<bool>("AllNodesSummary", value);
		}
	}
	/// <summary>
	/// Read-only candidate list for LinkView, computed by ModelPropertyEditorLinkViewDomainLogic.
	/// </summary>
	public DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelListView> LinkViews {
		get {
			return this.GetValue<DevExpress.ExpressApp.Model.IModelList<DevExpress.ExpressApp.Model.IModelListView>>("LinkViews");
		}
	}
	[System.ComponentModel.CategoryAttribute("Appearance")]
	public DevExpress.ExpressApp.Model.IModelListView LinkView {
		// Stored under "LinkView". Its default comes from Get_LinkView through a wrapped
		// persistent path calculator.
		get {
			return this.GetValue<DevExpress.ExpressApp.Model.IModelListView>("LinkView");
		}
		set {
			this.SetValue<DevExpress.ExpressApp.Model.IModelListView>("LinkView", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the title of the tooltip. Has effect in Windows Forms applications only.")]
	[System.ComponentModel.LocalizableAttribute(true)]
	[System.ComponentModel.DefaultValueAttribute("")]
	public string ToolTipTitle {
		// The default is copied only from a member implementing IModelToolTipOptions, otherwise
		// null.
		get {
			return this.GetValue<string>("ToolTipTitle");
		}
		set {
			this.SetValue<string>("ToolTipTitle", value);
		}
	}
	[System.ComponentModel.DescriptionAttribute("Specifies the tooltip icon. Has effect in Windows Forms applications only.")]
	[System.ComponentModel.DefaultValueAttribute(DevExpress.Persistent.Base.ToolTipIconType.None)]
	public DevExpress.Persistent.Base.ToolTipIconType ToolTipIconType {
		get {
			// The default is copied only from a member implementing IModelToolTipOptions,
			// otherwise default(ToolTipIconType).
			return this.GetValue<DevExpress.Persistent.Base.ToolTipIconType>("ToolTipIconType");
		}
		set {
			this.SetValue<DevExpress.Persistent.Base.ToolTipIconType>("ToolTipIconType", value);
		}
	}
	[System.ComponentModel.CategoryAttribute("Format")]
	[System.ComponentModel.LocalizableAttribute(true)]
	[System.ComponentModel.EditorAttribute("DevExpress.ExpressApp.Win.Core.ModelEditor.MaskModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
	[System.ComponentModel.TypeConverterAttribute("DevExpress.ExpressApp.Win.SystemModule.MaskSettingsTypeConverter, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
	public string MaskSettings {
		get {
			// Kept as a string and converted by the MaskSettingsTypeConverter named in the
			// attribute and in the registration; the default comes from MaskSettingsLogic.
			return this.GetValue<string>("MaskSettings");
		}
		set {
			this.SetValue<string>("MaskSettings", value);
		}
	}
	/// <summary>
	/// Set once in the constructor and read only by GetModelMemberDefaultValue. Columns do not
	/// share it.
	/// </summary>
	private DevExpress.ExpressApp.Model.DomainLogics.ModelMemberViewItemDomainLogic memberViewItemLogic;
}
