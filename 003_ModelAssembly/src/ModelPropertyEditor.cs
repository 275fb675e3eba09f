/*
 * Defines an application-model node that describes one property editor, keeping every setting as a
 * named value in the node rather than in fields of its own. InitializeNodeInfo registers each
 * named value with its type and flags and, for most of them, a calculator that supplies the value
 * when none is set. Each calculator is a static method that casts the node to ModelPropertyEditor
 * and calls a private instance overload, which either passes the node to a domain logic class or
 * copies the matching setting from ModelMember. Because 25 of the calculators read ModelMember, an
 * editor follows its bound member's settings for every such value it does not set itself. The
 * typed properties then reach those same stored values through GetValue and SetValue, keyed by
 * name.
 */
using System;
using System.Collections.Generic;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp.Office;
using DevExpress.ExpressApp.Office.Win;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.ExpressApp.Win.SystemModule;
using DevExpress.Persistent.Base;

/// <summary>
/// Implements many model interfaces at once, so a single node serves as view item, layout element,
/// tooltip holder, spreadsheet and office menu settings, link view holder and mask settings. Every
/// interface property is backed by a named node value. The name string used in a property's
/// GetValue and SetValue must be the same one registered in InitializeNodeInfo, so a rename in one
/// place has to be made in the other as well.
/// </summary>
public class ModelPropertyEditor : ModelNode, IModelPropertyEditor, IModelViewItem, IModelNode, IModelMemberViewItem, IModelCommonMemberViewItem, IModelToolTip, IModelLayoutElement, IModelSpreadsheetPropertyEditorSettings, IModelWinOfficeMenuManagerSettings, IModelPropertyEditorLinkView, IModelToolTipOptions, IModelMaskSettings {
	/// <summary>
	/// Used only to compute the ModelMember default; every other domain logic call in this class
	/// goes through a static method instead. It is created in the constructor, so each node holds
	/// its own instance.
	/// </summary>
	private ModelMemberViewItemDomainLogic memberViewItemLogic;
	/// <summary>
	/// Factory that takes the constructor's parameters and returns the new node typed as ModelNode;
	/// it adds nothing beyond calling the constructor.
	/// </summary>
	static public ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
		return new ModelPropertyEditor(nodeInfo, nodeId);
	}
	/// <summary>
	/// Registers every named value this node can hold. Each AddValueInfo call gives the name and
	/// type, then two flags. The first flag is set for exactly those values whose properties carry
	/// Localizable(true). The second is set for exactly those whose properties have no setter. The
	/// fifth argument, when not empty, names a list-valued entry of this node (Views,
	/// PropertyEditorTypes or LinkViews) paired with the value. The sixth names a type converter,
	/// matching the TypeConverter attribute on the property. PropertyName and MenuManagerType are
	/// registered with no AddDefaultValue call, so no calculated default is set up for them here.
	/// </summary>
	static public void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
		nodeInfo.AddValueInfo("ModelMember", typeof(IModelMember), false, true, "", "");
		// AddDefaultValue pairs a value with a calculator. The third argument is ModelMember for
		// exactly those calculators that read the ModelMember property, and null for those that
		// call domain logic or need nothing from the member. ModelMember's own entry has null
		// here, and its calculator goes through memberViewItemLogic.
		nodeInfo.AddDefaultValue("ModelMember", new ModelValueDefaultCalculator(ModelPropertyEditor.GetModelMemberDefaultValue), (string)null);
		nodeInfo.AddValueInfo("DataSourceProperty", typeof(string), false, false, "", "");
		// DataSourceProperty, DataSourceCriteriaProperty and MaxLength take their defaults from
		// static domain logic methods that are given the node, not from the member.
		nodeInfo.AddDefaultValue("DataSourceProperty", new ModelValueDefaultCalculator(ModelPropertyEditor.GetDataSourcePropertyDefaultValue), (string)null);
		nodeInfo.AddValueInfo("DataSourceCriteriaProperty", typeof(string), false, false, "", "");
		nodeInfo.AddDefaultValue("DataSourceCriteriaProperty", new ModelValueDefaultCalculator(ModelPropertyEditor.GetDataSourceCriteriaPropertyDefaultValue), (string)null);
		nodeInfo.AddValueInfo("PropertyName", typeof(string), false, false, "", "");
		nodeInfo.AddValueInfo("MaxLength", typeof(int), false, false, "", "");
		nodeInfo.AddDefaultValue("MaxLength", new ModelValueDefaultCalculator(ModelPropertyEditor.GetMaxLengthDefaultValue), (string)null);
		// Views, ParentView, PropertyEditorTypes and LinkViews are registered with the second flag
		// set, and their properties have getters only. Through this class, their content therefore
		// comes only from their calculators.
		nodeInfo.AddValueInfo("Views", typeof(IModelList<IModelView>), false, true, "", "");
		nodeInfo.AddDefaultValue("Views", new ModelValueDefaultCalculator(ModelPropertyEditor.GetViewsDefaultValue), (string)null);
		// View takes its choices from the Views entry. Its default comes from a persistent path
		// calculator with no inner calculator, unlike PropertyEditorType and LinkView, whose path
		// calculators each wrap a calculator from this class.
		nodeInfo.AddValueInfo("View", typeof(IModelView), false, false, "Views", "");
		nodeInfo.AddDefaultValue("View", new ModelValuePersistentPathCalculator());
		nodeInfo.AddValueInfo("ParentView", typeof(IModelView), false, true, "", "");
		nodeInfo.AddDefaultValue("ParentView", new ModelValueDefaultCalculator(ModelPropertyEditor.GetParentViewDefaultValue), (string)null);
		// The four image editor values each get their default from a separate domain logic method,
		// none of which reads ModelMember.
		nodeInfo.AddValueInfo("ImageEditorCustomHeight", typeof(int), false, false, "", "");
		nodeInfo.AddDefaultValue("ImageEditorCustomHeight", new ModelValueDefaultCalculator(ModelPropertyEditor.GetImageEditorCustomHeightDefaultValue), (string)null);
		nodeInfo.AddValueInfo("ImageEditorMode", typeof(ImageEditorMode), false, false, "", "");
		nodeInfo.AddDefaultValue("ImageEditorMode", new ModelValueDefaultCalculator(ModelPropertyEditor.GetImageEditorModeDefaultValue), (string)null);
		nodeInfo.AddValueInfo("ImageEditorFixedWidth", typeof(int), false, false, "", "");
		nodeInfo.AddDefaultValue("ImageEditorFixedWidth", new ModelValueDefaultCalculator(ModelPropertyEditor.GetImageEditorFixedWidthDefaultValue), (string)null);
		nodeInfo.AddValueInfo("ImageEditorFixedHeight", typeof(int), false, false, "", "");
		nodeInfo.AddDefaultValue("ImageEditorFixedHeight", new ModelValueDefaultCalculator(ModelPropertyEditor.GetImageEditorFixedHeightDefaultValue), (string)null);
		// From here on, each value registered with ModelMember as its third argument copies the
		// same-named setting from the bound member. A node that sets none of these values
		// therefore shows the member's editor settings.
		nodeInfo.AddValueInfo("EditMask", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("EditMask", new ModelValueDefaultCalculator(ModelPropertyEditor.GetEditMaskDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("EditMaskType", typeof(EditMaskType), false, false, "", "");
		nodeInfo.AddDefaultValue("EditMaskType", new ModelValueDefaultCalculator(ModelPropertyEditor.GetEditMaskTypeDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("IsPassword", typeof(bool), false, false, "", "");
		nodeInfo.AddDefaultValue("IsPassword", new ModelValueDefaultCalculator(ModelPropertyEditor.GetIsPasswordDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("DisplayFormat", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("DisplayFormat", new ModelValueDefaultCalculator(ModelPropertyEditor.GetDisplayFormatDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("Caption", new ModelValueDefaultCalculator(ModelPropertyEditor.GetCaptionDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("RowCount", typeof(int), false, false, "", "");
		nodeInfo.AddDefaultValue("RowCount", new ModelValueDefaultCalculator(ModelPropertyEditor.GetRowCountDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("AllowEdit", typeof(bool), false, false, "", "");
		nodeInfo.AddDefaultValue("AllowEdit", new ModelValueDefaultCalculator(ModelPropertyEditor.GetAllowEditDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("LookupProperty", typeof(string), false, false, "", "");
		nodeInfo.AddDefaultValue("LookupProperty", new ModelValueDefaultCalculator(ModelPropertyEditor.GetLookupPropertyDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("DataSourcePropertyIsNullMode", typeof(DataSourcePropertyIsNullMode), false, false, "", "");
		nodeInfo.AddDefaultValue("DataSourcePropertyIsNullMode", new ModelValueDefaultCalculator(ModelPropertyEditor.GetDataSourcePropertyIsNullModeDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("DataSourcePropertyIsNullCriteria", typeof(string), false, false, "", "");
		nodeInfo.AddDefaultValue("DataSourcePropertyIsNullCriteria", new ModelValueDefaultCalculator(ModelPropertyEditor.GetDataSourcePropertyIsNullCriteriaDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("DataSourceCriteria", typeof(string), false, false, "", "");
		nodeInfo.AddDefaultValue("DataSourceCriteria", new ModelValueDefaultCalculator(ModelPropertyEditor.GetDataSourceCriteriaDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("CaptionForTrue", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("CaptionForTrue", new ModelValueDefaultCalculator(ModelPropertyEditor.GetCaptionForTrueDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("CaptionForFalse", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("CaptionForFalse", new ModelValueDefaultCalculator(ModelPropertyEditor.GetCaptionForFalseDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("ImageForTrue", typeof(string), false, false, "", "");
		nodeInfo.AddDefaultValue("ImageForTrue", new ModelValueDefaultCalculator(ModelPropertyEditor.GetImageForTrueDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("ImageForFalse", typeof(string), false, false, "", "");
		nodeInfo.AddDefaultValue("ImageForFalse", new ModelValueDefaultCalculator(ModelPropertyEditor.GetImageForFalseDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("ImageSizeMode", typeof(ImageSizeMode), false, false, "", "");
		nodeInfo.AddDefaultValue("ImageSizeMode", new ModelValueDefaultCalculator(ModelPropertyEditor.GetImageSizeModeDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("PredefinedValues", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("PredefinedValues", new ModelValueDefaultCalculator(ModelPropertyEditor.GetPredefinedValuesDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("LookupEditorMode", typeof(LookupEditorMode), false, false, "", "");
		nodeInfo.AddDefaultValue("LookupEditorMode", new ModelValueDefaultCalculator(ModelPropertyEditor.GetLookupEditorModeDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("ImmediatePostData", typeof(bool), false, false, "", "");
		nodeInfo.AddDefaultValue("ImmediatePostData", new ModelValueDefaultCalculator(ModelPropertyEditor.GetImmediatePostDataDefaultValue), "ModelMember");
		// PropertyEditorTypes is read-only and holds the member's candidate editor types.
		// PropertyEditorType below names it as its list source.
		nodeInfo.AddValueInfo("PropertyEditorTypes", typeof(IEnumerable<Type>), false, true, "", "");
		nodeInfo.AddDefaultValue("PropertyEditorTypes", new ModelValueDefaultCalculator(ModelPropertyEditor.GetPropertyEditorTypesDefaultValue), "ModelMember");
		// The converter named here is also given in the property's TypeConverter attribute. The
		// default is the member's PropertyEditorType, passed through a persistent path calculator.
		nodeInfo.AddValueInfo("PropertyEditorType", typeof(Type), false, false, "PropertyEditorTypes", "DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
		nodeInfo.AddDefaultValue("PropertyEditorType", new ModelValuePersistentPathCalculator(new ModelValueDefaultCalculator(ModelPropertyEditor.GetPropertyEditorTypeDefaultValue)));
		// AllowClear sits among member-based values, but its default comes from domain logic, so
		// its third argument is null rather than ModelMember.
		nodeInfo.AddValueInfo("AllowClear", typeof(bool), false, false, "", "");
		nodeInfo.AddDefaultValue("AllowClear", new ModelValueDefaultCalculator(ModelPropertyEditor.GetAllowClearDefaultValue), (string)null);
		nodeInfo.AddValueInfo("NullText", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("NullText", new ModelValueDefaultCalculator(ModelPropertyEditor.GetNullTextDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("ToolTip", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("ToolTip", new ModelValueDefaultCalculator(ModelPropertyEditor.GetToolTipDefaultValue), "ModelMember");
		// EnableFormulaBar is the only value given a constant default, true, which matches its
		// DefaultValue attribute; no calculator runs for it.
		nodeInfo.AddValueInfo("EnableFormulaBar", typeof(bool), false, false, "", "");
		nodeInfo.AddDefaultValue("EnableFormulaBar", true);
		// MenuManagerType is registered without any default here, so this class computes nothing
		// for it before it is set.
		nodeInfo.AddValueInfo("MenuManagerType", typeof(DefaultMenuManagerType), false, false, "", "");
		nodeInfo.AddValueInfo("LinkViews", typeof(IModelList<IModelListView>), false, true, "", "");
		nodeInfo.AddDefaultValue("LinkViews", new ModelValueDefaultCalculator(ModelPropertyEditor.GetLinkViewsDefaultValue), (string)null);
		nodeInfo.AddValueInfo("LinkView", typeof(IModelListView), false, false, "LinkViews", "");
		// LinkView is paired with LinkViews as its list source. Both of their defaults come from
		// ModelPropertyEditorLinkViewDomainLogic, called with this node.
		nodeInfo.AddDefaultValue("LinkView", new ModelValuePersistentPathCalculator(new ModelValueDefaultCalculator(ModelPropertyEditor.GetLinkViewDefaultValue)));
		nodeInfo.AddValueInfo("ToolTipTitle", typeof(string), true, false, "", "");
		nodeInfo.AddDefaultValue("ToolTipTitle", new ModelValueDefaultCalculator(ModelPropertyEditor.GetToolTipTitleDefaultValue), "ModelMember");
		nodeInfo.AddValueInfo("ToolTipIconType", typeof(ToolTipIconType), false, false, "", "");
		nodeInfo.AddDefaultValue("ToolTipIconType", new ModelValueDefaultCalculator(ModelPropertyEditor.GetToolTipIconTypeDefaultValue), "ModelMember");
		// MaskSettings is a localizable string whose converter also appears in the property's
		// TypeConverter attribute. Its default comes from MaskSettingsLogic, not from the member.
		nodeInfo.AddValueInfo("MaskSettings", typeof(string), true, false, "", "DevExpress.ExpressApp.Win.SystemModule.MaskSettingsTypeConverter, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
		nodeInfo.AddDefaultValue("MaskSettings", new ModelValueDefaultCalculator(ModelPropertyEditor.GetMaskSettingsDefaultValue), (string)null);
	}
	/// <summary>
	/// Every static Get...DefaultValue method has this shape. The node passed in is cast to
	/// ModelPropertyEditor, so passing any other kind of ModelNode throws InvalidCastException. The
	/// actual work is done by the private instance overload of the same name.
	/// </summary>
	static public object GetModelMemberDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetModelMemberDefaultValue();
	}
	/// <summary>
	/// Asks this node's own domain logic object for the bound member. Since 25 other calculators
	/// read the ModelMember property, their results depend on what this returns.
	/// </summary>
	private object GetModelMemberDefaultValue() {
		return memberViewItemLogic.Get_ModelMember(this);
	}
	static public object GetDataSourcePropertyDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetDataSourcePropertyDefaultValue();
	}
	/// <summary>
	/// Passes the whole node to static domain logic; nothing is read from ModelMember in this
	/// method.
	/// </summary>
	private object GetDataSourcePropertyDefaultValue() {
		return ModelMemberViewItemDomainLogic.Get_DataSourceProperty(this);
	}
	static public object GetDataSourceCriteriaPropertyDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetDataSourceCriteriaPropertyDefaultValue();
	}
	/// <summary>
	/// Like DataSourceProperty, this default is decided by domain logic given the node, with no
	/// fallback handled here.
	/// </summary>
	private object GetDataSourceCriteriaPropertyDefaultValue() {
		return ModelMemberViewItemDomainLogic.Get_DataSourceCriteriaProperty(this);
	}
	static public object GetMaxLengthDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetMaxLengthDefaultValue();
	}
	/// <summary>
	/// The result comes back boxed as object, while MaxLength is registered as int, so the domain
	/// logic must supply an int for the typed getter to work.
	/// </summary>
	private object GetMaxLengthDefaultValue() {
		return ModelMemberViewItemDomainLogic.Get_MaxLength(this);
	}
	static public object GetViewsDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetViewsDefaultValue();
	}
	/// <summary>
	/// The list returned here becomes the set of choices for View, which names Views as its list
	/// source.
	/// </summary>
	private object GetViewsDefaultValue() {
		return ModelMemberViewItemDomainLogic.Get_Views(this);
	}
	static public object GetParentViewDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetParentViewDefaultValue();
	}
	/// <summary>
	/// ParentView has no setter, so this domain logic result is its only source of value through
	/// this class.
	/// </summary>
	private object GetParentViewDefaultValue() {
		return ModelMemberViewItemDomainLogic.Get_ParentView(this);
	}
	static public object GetImageEditorCustomHeightDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetImageEditorCustomHeightDefaultValue();
	}
	/// <summary>
	/// Each image editor default is a single static call with the node; the fixed width and height
	/// follow the same pattern below.
	/// </summary>
	private object GetImageEditorCustomHeightDefaultValue() {
		return ModelMemberViewItemDomainLogic.Get_ImageEditorCustomHeight(this);
	}
	static public object GetImageEditorModeDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetImageEditorModeDefaultValue();
	}
	private object GetImageEditorModeDefaultValue() {
		return ModelMemberViewItemDomainLogic.Get_ImageEditorMode(this);
	}
	static public object GetImageEditorFixedWidthDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetImageEditorFixedWidthDefaultValue();
	}
	private object GetImageEditorFixedWidthDefaultValue() {
		return ModelMemberViewItemDomainLogic.Get_ImageEditorFixedWidth(this);
	}
	static public object GetImageEditorFixedHeightDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetImageEditorFixedHeightDefaultValue();
	}
	private object GetImageEditorFixedHeightDefaultValue() {
		return ModelMemberViewItemDomainLogic.Get_ImageEditorFixedHeight(this);
	}
	static public object GetEditMaskDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetEditMaskDefaultValue();
	}
	/// <summary>
	/// With no member bound, the null-conditional access yields null, so EditMask defaults to null
	/// and not to an empty string.
	/// </summary>
	private object GetEditMaskDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.EditMask;
	}
	static public object GetEditMaskTypeDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetEditMaskTypeDefaultValue();
	}
	/// <summary>
	/// With no member, ?? supplies 0, which is then cast to EditMaskType. The default is then the
	/// enum value 0. With a member, the member's EditMaskType passes through unchanged.
	/// </summary>
	private object GetEditMaskTypeDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return (EditMaskType)(member?.EditMaskType ?? 0);
	}
	static public object GetIsPasswordDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetIsPasswordDefaultValue();
	}
	/// <summary>
	/// Returns a boxed bool: the member's IsPassword when a member is bound, and false otherwise.
	/// </summary>
	private object GetIsPasswordDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.IsPassword ?? false;
	}
	static public object GetDisplayFormatDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetDisplayFormatDefaultValue();
	}
	/// <summary>
	/// DisplayFormat and Caption below both copy the member's string or give null when there is no
	/// member. Neither is formatted or localized here.
	/// </summary>
	private object GetDisplayFormatDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.DisplayFormat;
	}
	static public object GetCaptionDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetCaptionDefaultValue();
	}
	private object GetCaptionDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.Caption;
	}
	static public object GetRowCountDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetRowCountDefaultValue();
	}
	/// <summary>
	/// With no member this yields 0. With a member whose RowCount is 3, the node's default is 3
	/// until RowCount is set on the node itself.
	/// </summary>
	private object GetRowCountDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.RowCount ?? 0;
	}
	static public object GetAllowEditDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetAllowEditDefaultValue();
	}
	/// <summary>
	/// Falls back to false, so an editor with no member defaults to AllowEdit false, while one with
	/// a member follows the member's AllowEdit.
	/// </summary>
	private object GetAllowEditDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.AllowEdit ?? false;
	}
	static public object GetLookupPropertyDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetLookupPropertyDefaultValue();
	}
	/// <summary>
	/// LookupProperty, both DataSourcePropertyIsNull settings and DataSourceCriteria are copied
	/// from the member the same way, each giving null or the enum value 0 when no member is bound.
	/// </summary>
	private object GetLookupPropertyDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.LookupProperty;
	}
	static public object GetDataSourcePropertyIsNullModeDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetDataSourcePropertyIsNullModeDefaultValue();
	}
	/// <summary>
	/// The same ?? 0 then cast pattern as EditMaskType: with no member, the result is the
	/// DataSourcePropertyIsNullMode value 0.
	/// </summary>
	private object GetDataSourcePropertyIsNullModeDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return (DataSourcePropertyIsNullMode)(member?.DataSourcePropertyIsNullMode ?? 0);
	}
	static public object GetDataSourcePropertyIsNullCriteriaDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetDataSourcePropertyIsNullCriteriaDefaultValue();
	}
	private object GetDataSourcePropertyIsNullCriteriaDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.DataSourcePropertyIsNullCriteria;
	}
	static public object GetDataSourceCriteriaDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetDataSourceCriteriaDefaultValue();
	}
	private object GetDataSourceCriteriaDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.DataSourceCriteria;
	}
	static public object GetCaptionForTrueDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetCaptionForTrueDefaultValue();
	}
	/// <summary>
	/// The true and false captions, and the two images after them, are copied from the member
	/// independently, so a member that sets only one of a pair leaves the other null.
	/// </summary>
	private object GetCaptionForTrueDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.CaptionForTrue;
	}
	static public object GetCaptionForFalseDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetCaptionForFalseDefaultValue();
	}
	private object GetCaptionForFalseDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.CaptionForFalse;
	}
	static public object GetImageForTrueDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetImageForTrueDefaultValue();
	}
	private object GetImageForTrueDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.ImageForTrue;
	}
	static public object GetImageForFalseDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetImageForFalseDefaultValue();
	}
	private object GetImageForFalseDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.ImageForFalse;
	}
	static public object GetImageSizeModeDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetImageSizeModeDefaultValue();
	}
	/// <summary>
	/// Falls back to default(ImageSizeMode), the enum's zero value. The DefaultValue attribute on
	/// the ImageSizeMode property plays no part in this calculation.
	/// </summary>
	private object GetImageSizeModeDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.ImageSizeMode ?? default(ImageSizeMode);
	}
	static public object GetPredefinedValuesDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetPredefinedValuesDefaultValue();
	}
	/// <summary>
	/// Copies the member's string as is; it is not split or checked here.
	/// </summary>
	private object GetPredefinedValuesDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.PredefinedValues;
	}
	static public object GetLookupEditorModeDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetLookupEditorModeDefaultValue();
	}
	/// <summary>
	/// With no member this gives the LookupEditorMode value 0; otherwise it gives the member's
	/// mode.
	/// </summary>
	private object GetLookupEditorModeDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return (LookupEditorMode)(member?.LookupEditorMode ?? 0);
	}
	static public object GetImmediatePostDataDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetImmediatePostDataDefaultValue();
	}
	/// <summary>
	/// A member's ImmediatePostData is inherited; with no member the default is false.
	/// </summary>
	private object GetImmediatePostDataDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.ImmediatePostData ?? false;
	}
	static public object GetPropertyEditorTypesDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetPropertyEditorTypesDefaultValue();
	}
	/// <summary>
	/// Returns the member's candidate editor types, or null when there is no member.
	/// PropertyEditorType draws its choices from this value.
	/// </summary>
	private object GetPropertyEditorTypesDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.PropertyEditorTypes;
	}
	static public object GetPropertyEditorTypeDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetPropertyEditorTypeDefaultValue();
	}
	/// <summary>
	/// This is the inner calculator wrapped by the persistent path calculator registered for
	/// PropertyEditorType. With no member, it returns null.
	/// </summary>
	private object GetPropertyEditorTypeDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.PropertyEditorType;
	}
	static public object GetAllowClearDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetAllowClearDefaultValue();
	}
	/// <summary>
	/// Unlike its neighbours, AllowClear ignores ModelMember here and asks domain logic, passing
	/// the node itself.
	/// </summary>
	private object GetAllowClearDefaultValue() {
		return ModelMemberViewItemDomainLogic.Get_AllowClear(this);
	}
	static public object GetNullTextDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetNullTextDefaultValue();
	}
	/// <summary>
	/// NullText follows the member's text and is null when no member is bound.
	/// </summary>
	private object GetNullTextDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return member?.NullText;
	}
	static public object GetToolTipDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetToolTipDefaultValue();
	}
	private object GetToolTipDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		// With no member, the default is null, not the empty string named in the ToolTip
		// DefaultValue attribute.
		return member?.ToolTip;
	}
	static public object GetLinkViewsDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetLinkViewsDefaultValue();
	}
	private object GetLinkViewsDefaultValue() {
		// LinkViews and LinkView are both computed from the node by a separate domain logic class,
		// not by ModelMemberViewItemDomainLogic.
		return ModelPropertyEditorLinkViewDomainLogic.Get_LinkViews(this);
	}
	static public object GetLinkViewDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetLinkViewDefaultValue();
	}
	private object GetLinkViewDefaultValue() {
		return ModelPropertyEditorLinkViewDomainLogic.Get_LinkView(this);
	}
	static public object GetToolTipTitleDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetToolTipTitleDefaultValue();
	}
	/// <summary>
	/// The title is read through IModelToolTipOptions. The as cast yields null both when no member
	/// is bound and when the member does not implement that interface, and either case gives a null
	/// title.
	/// </summary>
	private object GetToolTipTitleDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return (member as IModelToolTipOptions)?.ToolTipTitle;
	}
	static public object GetToolTipIconTypeDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetToolTipIconTypeDefaultValue();
	}
	/// <summary>
	/// Uses the same cast as the title. If it yields null, ?? falls back to
	/// default(ToolTipIconType), the enum's zero value.
	/// </summary>
	private object GetToolTipIconTypeDefaultValue() {
		IModelCommonMemberViewItem member = ModelMember;
		return (member as IModelToolTipOptions)?.ToolTipIconType ?? default(ToolTipIconType);
	}
	static public object GetMaskSettingsDefaultValue(ModelNode node) {
		return ((ModelPropertyEditor)node).GetMaskSettingsDefaultValue();
	}
	/// <summary>
	/// Mask settings come from MaskSettingsLogic, given this node, not from the member's EditMask
	/// or EditMaskType values copied above.
	/// </summary>
	private object GetMaskSettingsDefaultValue() {
		return MaskSettingsLogic.Get_MaskSettings(this);
	}
	/// <summary>
	/// memberViewItemLogic is assigned only after the base constructor returns. The ModelMember
	/// calculator therefore relies on construction having finished before it is called.
	/// </summary>
	public ModelPropertyEditor(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
		memberViewItemLogic = new ModelMemberViewItemDomainLogic();
	}
	[System.ComponentModel.Description("Specifies the property that the current Property Editor displays in a UI.")]
	[System.ComponentModel.Category("Data")]
	public IModelMember ModelMember {
		// Has no setter. Its default comes from GetModelMemberDefaultValue, and because 25 other
		// calculators read this property, this getter runs inside those calculations too.
		get { return GetValue<IModelMember>("ModelMember"); }
	}
	[System.ComponentModel.Description("Specifies the property that the current Property Editor must display, instead of its predefined property.")]
	[System.ComponentModel.Category("Data")]
	public string DataSourceProperty {
		get { return GetValue<string>("DataSourceProperty"); }
		set { SetValue<string>("DataSourceProperty", value); }
	}
	[System.ComponentModel.Description("Specifies the name of the property of the CriteriaOperator type, whose value is used to filter a Lookup Property Editor displayed for the current property.")]
	[System.ComponentModel.Category("Data")]
	public string DataSourceCriteriaProperty {
		get { return GetValue<string>("DataSourceCriteriaProperty"); }
		set { SetValue<string>("DataSourceCriteriaProperty", value); }
	}
	[System.ComponentModel.Description("Specifies the name of the property that the current column displays in a UI.")]
	[System.ComponentModel.Category("Data")]
	public string PropertyName {
		get { return GetValue<string>("PropertyName"); }
		// PropertyName has no registered default, unlike most values, so nothing in this class
		// computes it.
		set { SetValue<string>("PropertyName", value); }
	}
	[System.ComponentModel.Description("Specifies the maximum number of characters that users can type in the Property Editor.")]
	[System.ComponentModel.Category("Layout")]
	public int MaxLength {
		get { return GetValue<int>("MaxLength"); }
		set { SetValue<int>("MaxLength", value); }
	}
	/// <summary>
	/// Read-only list that serves as the choice source registered for View.
	/// </summary>
	public IModelList<IModelView> Views {
		get { return GetValue<IModelList<IModelView>>("Views"); }
	}
	[System.ComponentModel.Description("Specifies a View  for a Property Editor to display. Has effect for the ListPropertyEditor, DetailPropertyEditor, ObjectPropertyEditor, and LookupPropertyEditor types.")]
	[System.ComponentModel.Category("Appearance")]
	public IModelView View {
		get { return GetValue<IModelView>("View"); }
		set { SetValue<IModelView>("View", value); }
	}
	/// <summary>
	/// Has a getter only, and its value comes from domain logic through GetParentViewDefaultValue.
	/// </summary>
	public IModelView ParentView {
		get { return GetValue<IModelView>("ParentView"); }
	}
	[System.ComponentModel.Description("Specifies the height of inplace Image Property Editors.")]
	[System.ComponentModel.Category("Layout")]
	public int ImageEditorCustomHeight {
		get { return GetValue<int>("ImageEditorCustomHeight"); }
		set { SetValue<int>("ImageEditorCustomHeight", value); }
	}
	[System.ComponentModel.Description("Specifies the repository item used to display the current property in List Views.")]
	[System.ComponentModel.Category("Appearance")]
	public ImageEditorMode ImageEditorMode {
		// Like every property here, the getter reads the value stored under its registered name,
		// and the setter writes under that same name.
		get { return GetValue<ImageEditorMode>("ImageEditorMode"); }
		set { SetValue<ImageEditorMode>("ImageEditorMode", value); }
	}
	[System.ComponentModel.Description("Specifies the fixed width of the current Property Editor.")]
	[System.ComponentModel.Category("Layout")]
	public int ImageEditorFixedWidth {
		get { return GetValue<int>("ImageEditorFixedWidth"); }
		set { SetValue<int>("ImageEditorFixedWidth", value); }
	}
	[System.ComponentModel.Description("Specifies the fixed height of the current Property Editor.")]
	[System.ComponentModel.Category("Layout")]
	public int ImageEditorFixedHeight {
		get { return GetValue<int>("ImageEditorFixedHeight"); }
		set { SetValue<int>("ImageEditorFixedHeight", value); }
	}
	[System.ComponentModel.Description("Specifies a mask expression for a Property Editor.")]
	[System.ComponentModel.Category("Format")]
	[System.ComponentModel.Localizable(true)]
	public string EditMask {
		get { return GetValue<string>("EditMask"); }
		set { SetValue<string>("EditMask", value); }
	}
	[System.ComponentModel.Description("Specifies the edit mask type of a value in the current Property Editor.")]
	[System.ComponentModel.Category("Format")]
	public EditMaskType EditMaskType {
		get { return GetValue<EditMaskType>("EditMaskType"); }
		set { SetValue<EditMaskType>("EditMaskType", value); }
	}
	[System.ComponentModel.Description("Specifies whether the current Property Editor displays a password to determine whether its value should be typed as a password.")]
	[System.ComponentModel.Category("Behavior")]
	public bool IsPassword {
		get { return GetValue<bool>("IsPassword"); }
		set { SetValue<bool>("IsPassword", value); }
	}
	[System.ComponentModel.Description("Specifies a display format pattern for a Property Editor‘s value.")]
	[System.ComponentModel.Category("Format")]
	[System.ComponentModel.Localizable(true)]
	public string DisplayFormat {
		get { return GetValue<string>("DisplayFormat"); }
		set { SetValue<string>("DisplayFormat", value); }
	}
	[System.ComponentModel.Description("Specifies the caption of the current Property Editor.")]
	[System.ComponentModel.Localizable(true)]
	public string Caption {
		get { return GetValue<string>("Caption"); }
		set { SetValue<string>("Caption", value); }
	}
	[System.ComponentModel.Description("Specifies the row count of a Property Editor.")]
	[System.ComponentModel.Category("Layout")]
	public int RowCount {
		get { return GetValue<int>("RowCount"); }
		set { SetValue<int>("RowCount", value); }
	}
	[System.ComponentModel.Description("Specifies whether or not the current Property Editor should be read-only.")]
	[System.ComponentModel.Category("Behavior")]
	public bool AllowEdit {
		get { return GetValue<bool>("AllowEdit"); }
		set { SetValue<bool>("AllowEdit", value); }
	}
	[System.ComponentModel.Description("Specifies the property whose value is displayed in the text editor of the current Property Editor, if it represents a Lookup Property Editor.")]
	[System.ComponentModel.Category("Data")]
	public string LookupProperty {
		get { return GetValue<string>("LookupProperty"); }
		set { SetValue<string>("LookupProperty", value); }
	}
	[System.ComponentModel.Description("Specifies objects displayed in the current Lookup Property Editor, when the IModelMemberViewItem.DataSourceProperty property is null (Nothing in VB).")]
	[System.ComponentModel.Category("Data")]
	public DataSourcePropertyIsNullMode DataSourcePropertyIsNullMode {
		get { return GetValue<DataSourcePropertyIsNullMode>("DataSourcePropertyIsNullMode"); }
		set { SetValue<DataSourcePropertyIsNullMode>("DataSourcePropertyIsNullMode", value); }
	}
	[System.ComponentModel.Description("Specifies the criteria upon which a list of objects is formed in the current lookup Property Editor.")]
	[System.ComponentModel.Category("Data")]
	[System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
	public string DataSourcePropertyIsNullCriteria {
		get { return GetValue<string>("DataSourcePropertyIsNullCriteria"); }
		set { SetValue<string>("DataSourcePropertyIsNullCriteria", value); }
	}
	[System.ComponentModel.Description("Specifies filtering criteria for the current Property Editor, if it displays a reference property.")]
	[System.ComponentModel.Category("Data")]
	[System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
	public string DataSourceCriteria {
		get { return GetValue<string>("DataSourceCriteria"); }
		set { SetValue<string>("DataSourceCriteria", value); }
	}
	[System.ComponentModel.Description("Specifies the caption for the true value of the current Property Editor, if this Property Editor displays a property of the Boolean type.")]
	[System.ComponentModel.Localizable(true)]
	[System.ComponentModel.Category("Appearance")]
	public string CaptionForTrue {
		get { return GetValue<string>("CaptionForTrue"); }
		set { SetValue<string>("CaptionForTrue", value); }
	}
	[System.ComponentModel.Description("Specifies the caption for the false value of the current Property Editor, if this Property Editor displays a property of the Boolean type.")]
	[System.ComponentModel.Localizable(true)]
	[System.ComponentModel.Category("Appearance")]
	public string CaptionForFalse {
		get { return GetValue<string>("CaptionForFalse"); }
		set { SetValue<string>("CaptionForFalse", value); }
	}
	[System.ComponentModel.Description("Specifies the name of the image that is displayed for the property’s True value.")]
	[System.ComponentModel.Category("Appearance")]
	[System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
	public string ImageForTrue {
		get { return GetValue<string>("ImageForTrue"); }
		set { SetValue<string>("ImageForTrue", value); }
	}
	[System.ComponentModel.Description("Specifies the name of the image that is displayed for the property’s False value.")]
	[System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
	[System.ComponentModel.Category("Appearance")]
	public string ImageForFalse {
		get { return GetValue<string>("ImageForFalse"); }
		set { SetValue<string>("ImageForFalse", value); }
	}
	[System.ComponentModel.Description("Specifies how the current Property Editor must resize images.")]
	[System.ComponentModel.Category("Behavior")]
	[System.ComponentModel.DefaultValue(ImageSizeMode.Zoom)]
	public ImageSizeMode ImageSizeMode {
		get { return GetValue<ImageSizeMode>("ImageSizeMode"); }
		set { SetValue<ImageSizeMode>("ImageSizeMode", value); }
	}
	[System.ComponentModel.Description("Specifies predefined values for the current Property Editor, separated by semicolons.")]
	[System.ComponentModel.Localizable(true)]
	[System.ComponentModel.Category("Data")]
	public string PredefinedValues {
		get { return GetValue<string>("PredefinedValues"); }
		set { SetValue<string>("PredefinedValues", value); }
	}
	[System.ComponentModel.Description("Specifies the mode of the current Lookup Property Editor.")]
	[System.ComponentModel.Category("Behavior")]
	public LookupEditorMode LookupEditorMode {
		get { return GetValue<LookupEditorMode>("LookupEditorMode"); }
		set { SetValue<LookupEditorMode>("LookupEditorMode", value); }
	}
	[System.ComponentModel.Description("Specifies whether the property editor’s control value should be passed to the property of a bound object as soon as possible when the value is changed by user. For instance, it allows you to enforce updating other displayed values that are calculated based on the current property.")]
	[System.ComponentModel.Category("Behavior")]
	public bool ImmediatePostData {
		get { return GetValue<bool>("ImmediatePostData"); }
		set { SetValue<bool>("ImmediatePostData", value); }
	}
	/// <summary>
	/// Read-only list used as the choice source for PropertyEditorType.
	/// </summary>
	public IEnumerable<Type> PropertyEditorTypes {
		get { return GetValue<IEnumerable<Type>>("PropertyEditorTypes"); }
	}
	[System.ComponentModel.Description("Specifies the Property Editor that is used for the current property in a UI.")]
	[System.ComponentModel.TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
	[System.ComponentModel.Category("Appearance")]
	[System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.All)]
	public Type PropertyEditorType {
		get { return GetValue<Type>("PropertyEditorType"); }
		set { SetValue<Type>("PropertyEditorType", value); }
	}
	[System.ComponentModel.Category("Behavior")]
	[System.ComponentModel.Description("Specifies whether or not a user can clear a value in the lookup editor.")]
	public bool AllowClear {
		get { return GetValue<bool>("AllowClear"); }
		set { SetValue<bool>("AllowClear", value); }
	}
	[System.ComponentModel.Description("Specifies the text that a Property Editor displays when its value is null or String.Empty. WinForms Property Editors also show this text if their value is DBNull.Value")]
	[System.ComponentModel.Category("Misc")]
	[System.ComponentModel.Localizable(true)]
	public string NullText {
		get { return GetValue<string>("NullText"); }
		set { SetValue<string>("NullText", value); }
	}
	[System.ComponentModel.Editor("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
	[System.ComponentModel.Description("Specifies the tooltip text.")]
	[System.ComponentModel.Localizable(true)]
	[System.ComponentModel.DefaultValue("")]
	public string ToolTip {
		get { return GetValue<string>("ToolTip"); }
		set { SetValue<string>("ToolTip", value); }
	}
	[System.ComponentModel.Description("")]
	[System.ComponentModel.Category("Spreadsheet Settings")]
	[System.ComponentModel.DefaultValue(true)]
	public bool EnableFormulaBar {
		get { return GetValue<bool>("EnableFormulaBar"); }
		set { SetValue<bool>("EnableFormulaBar", value); }
	}
	[System.ComponentModel.Description("Specifies the menu type used by the Rich Text and Spreadsheet Property Editors.")]
	[System.ComponentModel.Category("Office Settings")]
	public DefaultMenuManagerType MenuManagerType {
		// Read and written by name like the other values, but with no default registered for it in
		// InitializeNodeInfo.
		get { return GetValue<DefaultMenuManagerType>("MenuManagerType"); }
		set { SetValue<DefaultMenuManagerType>("MenuManagerType", value); }
	}
	/// <summary>
	/// Read-only list paired with LinkView as its list source; its content comes from link view
	/// domain logic.
	/// </summary>
	public IModelList<IModelListView> LinkViews {
		get { return GetValue<IModelList<IModelListView>>("LinkViews"); }
	}
	[System.ComponentModel.Category("Appearance")]
	public IModelListView LinkView {
		get { return GetValue<IModelListView>("LinkView"); }
		set { SetValue<IModelListView>("LinkView", value); }
	}
	[System.ComponentModel.Description("Specifies the title of the tooltip. Has effect in Windows Forms applications only.")]
	[System.ComponentModel.Localizable(true)]
	[System.ComponentModel.DefaultValue("")]
	public string ToolTipTitle {
		get { return GetValue<string>("ToolTipTitle"); }
		set { SetValue<string>("ToolTipTitle", value); }
	}
	[System.ComponentModel.Description("Specifies the tooltip icon. Has effect in Windows Forms applications only.")]
	[System.ComponentModel.DefaultValue(ToolTipIconType.None)]
	public ToolTipIconType ToolTipIconType {
		get { return GetValue<ToolTipIconType>("ToolTipIconType"); }
		set { SetValue<ToolTipIconType>("ToolTipIconType", value); }
	}
	[System.ComponentModel.Category("Format")]
	[System.ComponentModel.Localizable(true)]
	[System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.MaskModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
	[System.ComponentModel.TypeConverter("DevExpress.ExpressApp.Win.SystemModule.MaskSettingsTypeConverter, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
	public string MaskSettings {
		get { return GetValue<string>("MaskSettings"); }
		set { SetValue<string>("MaskSettings", value); }
	}
}
