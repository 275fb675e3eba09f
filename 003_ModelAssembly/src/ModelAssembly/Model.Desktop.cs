/*
 * Describes the ModelMember node type to the application model. Create builds instances, and
 * InitializeNodeInfo registers the values the node stores, each with its type, two flags, an
 * optional related value, an optional type converter and, for many, a default. Defaults come in
 * two forms: fixed constants and ModelValueDefaultCalculator delegates. Each delegate is a public
 * static method here that casts the node back to ModelMember and forwards to a private instance
 * method. That method asks ModelMemberLogic, or for two values another module's logic class, to
 * compute the value from the node. The registered names are the same strings the property
 * accessors pass to GetValue and SetValue, so both sides must be renamed together.
 */
using System;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.ExpressApp.Utils;
using DevExpress.ExpressApp.Model.NodeGenerators;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp.Editors;
using System.Collections.Generic;
namespace ModelAssembly {
    public partial class ModelMember : ModelNode, IModelMember, IModelCommonMemberViewItem, IModelToolTip, DevExpress.ExpressApp.FileAttachments.Win.IModelCommonFileTypeFilters, DevExpress.ExpressApp.Office.IModelRichTextFormatSettings, DevExpress.ExpressApp.PivotChart.IModelMemberPivotChartVisibility, DevExpress.ExpressApp.Model.IModelToolTipOptions, DevExpress.ExpressApp.Win.SystemModule.IModelMaskSettings {
        /// <summary>
        /// The static new modifier hides the ModelNode member of the same name, so a call through
        /// this type builds a ModelMember rather than a base node. It adds no logic beyond passing
        /// the node info and id to the constructor.
        /// </summary>
        public static new ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelMember(nodeInfo, nodeId);
        }
        /// <summary>
        /// Adds one value info per stored property and a default for many of them. Each
        /// AddDefaultValue follows the AddValueInfo for the same name, except Index, which only
        /// gets a default here. Name, IsCustom, IsCalculated, Expression, DataSourceProperty,
        /// Caption, the image sizes, GroupInterval, ImageForTrue, ImageForFalse, PredefinedValues
        /// and DocumentStorageFormat get no default at all.
        /// </summary>
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            // The arguments are the value name, its CLR type, two flags, a related-value name and
            // a type converter name. In this method the first flag is true for exactly the values
            // whose properties carry Localizable(true), such as Caption, DisplayFormat and
            // ToolTip. The second flag is true for exactly the values whose properties have only a
            // getter, such as ModelClass, AllowNull and PropertyEditorTypes.
            nodeInfo.AddValueInfo("ModelClass", typeof(DevExpress.ExpressApp.Model.IModelClass), false, true, "", "");
            // The default is a delegate rather than a constant, so GetModelClassDefaultValue
            // computes it from the node itself. ModelClass and MemberInfo have no setter, so these
            // calculators are the only source of their values in this class.
            nodeInfo.AddDefaultValue("ModelClass", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetModelClassDefaultValue)); 
            nodeInfo.AddValueInfo("MemberInfo", typeof(DevExpress.ExpressApp.DC.IMemberInfo), false, true, "", "");
            nodeInfo.AddDefaultValue("MemberInfo", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMemberInfoDefaultValue)); 
            nodeInfo.AddValueInfo("Name", typeof(string), false, false, "", "");
            // Type passes a converter name as its last argument, the same string as the
            // TypeConverter attribute on the Type property, so the value is converted to and from
            // text by that converter. Keep the two strings identical.
            nodeInfo.AddValueInfo("Type", typeof(System.Type), false, false, "", "DevExpress.ExpressApp.Model.Core.StringToTypeConverterEx, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddDefaultValue("Type", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetTypeDefaultValue)); 
            nodeInfo.AddValueInfo("Size", typeof(int), false, false, "", "");
            nodeInfo.AddDefaultValue("Size", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetSizeDefaultValue)); 
            nodeInfo.AddValueInfo("AllowAdd", typeof(DevExpress.ExpressApp.Model.AllowAdd), false, true, "", "");
            nodeInfo.AddDefaultValue("AllowAdd", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetAllowAddDefaultValue)); 
            nodeInfo.AddValueInfo("IsCustom", typeof(bool), false, false, "", "");
            nodeInfo.AddValueInfo("IsCalculated", typeof(bool), false, false, "", "");
            nodeInfo.AddValueInfo("Expression", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("DataSourceProperty", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("DataSourceCriteriaProperty", typeof(string), false, false, "", "");
            nodeInfo.AddDefaultValue("DataSourceCriteriaProperty", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetDataSourceCriteriaPropertyDefaultValue)); 
            // The three visibility values are registered as bool? with no setter, so their reads
            // can carry null and callers of IsVisibleInDetailView, IsVisibleInLookupListView and
            // IsVisibleInListView have to handle that case.
            nodeInfo.AddValueInfo("IsVisibleInDetailView", typeof(bool?), false, true, "", "");
            nodeInfo.AddDefaultValue("IsVisibleInDetailView", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetIsVisibleInDetailViewDefaultValue)); 
            nodeInfo.AddValueInfo("IsVisibleInLookupListView", typeof(bool?), false, true, "", "");
            nodeInfo.AddDefaultValue("IsVisibleInLookupListView", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetIsVisibleInLookupListViewDefaultValue)); 
            nodeInfo.AddValueInfo("IsVisibleInListView", typeof(bool?), false, true, "", "");
            nodeInfo.AddDefaultValue("IsVisibleInListView", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetIsVisibleInListViewDefaultValue)); 
            nodeInfo.AddValueInfo("ListViewImageEditorMode", typeof(DevExpress.Persistent.Base.ImageEditorMode), false, false, "", "");
            // Six defaults are given as plain constants instead of calculators: both image editor
            // modes, ImageSizeMode, ToolTip, ToolTipTitle and ToolTipIconType. Each matches the
            // DefaultValue attribute on its property, so a change here needs the attribute changed
            // too.
            nodeInfo.AddDefaultValue("ListViewImageEditorMode", DevExpress.Persistent.Base.ImageEditorMode.PictureEdit);
            nodeInfo.AddValueInfo("DetailViewImageEditorMode", typeof(DevExpress.Persistent.Base.ImageEditorMode), false, false, "", "");
            nodeInfo.AddDefaultValue("DetailViewImageEditorMode", DevExpress.Persistent.Base.ImageEditorMode.PictureEdit);
            nodeInfo.AddValueInfo("ListViewImageEditorCustomHeight", typeof(int), false, false, "", "");
            nodeInfo.AddValueInfo("DetailViewImageEditorFixedHeight", typeof(int), false, false, "", "");
            nodeInfo.AddValueInfo("DetailViewImageEditorFixedWidth", typeof(int), false, false, "", "");
            nodeInfo.AddValueInfo("GroupInterval", typeof(DevExpress.ExpressApp.Model.GroupInterval), false, false, "", "");
            nodeInfo.AddValueInfo("AllowNull", typeof(bool), false, true, "", "");
            nodeInfo.AddDefaultValue("AllowNull", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetAllowNullDefaultValue)); 
            // EditMask, EditMaskType, DisplayFormat and, further down, MaskSettings all take
            // computed defaults, so the mask and format a member shows come from ModelMemberLogic
            // or MaskSettingsLogic when no value of its own is stored.
            nodeInfo.AddValueInfo("EditMask", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("EditMask", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetEditMaskDefaultValue)); 
            nodeInfo.AddValueInfo("EditMaskType", typeof(DevExpress.ExpressApp.Editors.EditMaskType), false, false, "", "");
            nodeInfo.AddDefaultValue("EditMaskType", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetEditMaskTypeDefaultValue)); 
            nodeInfo.AddValueInfo("IsPassword", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("IsPassword", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetIsPasswordDefaultValue)); 
            nodeInfo.AddValueInfo("DisplayFormat", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("DisplayFormat", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetDisplayFormatDefaultValue)); 
            nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
            nodeInfo.AddValueInfo("RowCount", typeof(int), false, false, "", "");
            nodeInfo.AddDefaultValue("RowCount", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetRowCountDefaultValue)); 
            nodeInfo.AddValueInfo("AllowEdit", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("AllowEdit", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetAllowEditDefaultValue)); 
            nodeInfo.AddValueInfo("LookupProperty", typeof(string), false, false, "", "");
            nodeInfo.AddDefaultValue("LookupProperty", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetLookupPropertyDefaultValue)); 
            nodeInfo.AddValueInfo("DataSourcePropertyIsNullMode", typeof(DevExpress.Persistent.Base.DataSourcePropertyIsNullMode), false, false, "", "");
            nodeInfo.AddValueInfo("DataSourcePropertyIsNullCriteria", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("DataSourceCriteria", typeof(string), false, false, "", "");
            nodeInfo.AddDefaultValue("DataSourceCriteria", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetDataSourceCriteriaDefaultValue)); 
            nodeInfo.AddValueInfo("CaptionForTrue", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("CaptionForTrue", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetCaptionForTrueDefaultValue)); 
            nodeInfo.AddValueInfo("CaptionForFalse", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("CaptionForFalse", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetCaptionForFalseDefaultValue)); 
            nodeInfo.AddValueInfo("ImageForTrue", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("ImageForFalse", typeof(string), false, false, "", "");
            nodeInfo.AddValueInfo("ImageSizeMode", typeof(DevExpress.Persistent.Base.ImageSizeMode), false, false, "", "");
            nodeInfo.AddDefaultValue("ImageSizeMode", DevExpress.Persistent.Base.ImageSizeMode.Zoom);
            nodeInfo.AddValueInfo("PredefinedValues", typeof(string), true, false, "", "");
            nodeInfo.AddValueInfo("LookupEditorMode", typeof(DevExpress.Persistent.Base.LookupEditorMode), false, false, "", "");
            nodeInfo.AddDefaultValue("LookupEditorMode", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetLookupEditorModeDefaultValue)); 
            nodeInfo.AddValueInfo("ImmediatePostData", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("ImmediatePostData", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetImmediatePostDataDefaultValue)); 
            // PropertyEditorTypes has no setter and is computed from the node. It is the list that
            // PropertyEditorType refers to below.
            nodeInfo.AddValueInfo("PropertyEditorTypes", typeof(IEnumerable<Type>), false, true, "", "");
            nodeInfo.AddDefaultValue("PropertyEditorTypes", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetPropertyEditorTypesDefaultValue)); 
            // The fifth argument names PropertyEditorTypes as the related value, which ties the
            // single chosen editor type to that list. The converter here is
            // StringToTypeConverterBase, not the StringToTypeConverterEx used for Type.
            nodeInfo.AddValueInfo("PropertyEditorType", typeof(System.Type), false, false, "PropertyEditorTypes", "DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            // This is the only calculator in the method that is wrapped in
            // ModelValuePersistentPathCalculator. The inner delegate still ends in
            // ModelMemberLogic.Get_PropertyEditorType, and the wrapper should stay if that
            // delegate is replaced.
            nodeInfo.AddDefaultValue("PropertyEditorType", new DevExpress.ExpressApp.Model.Core.ModelValuePersistentPathCalculator(new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetPropertyEditorTypeDefaultValue))); 
            nodeInfo.AddValueInfo("AllowClear", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("AllowClear", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetAllowClearDefaultValue)); 
            nodeInfo.AddValueInfo("NullText", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("NullText", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetNullTextDefaultValue)); 
            nodeInfo.AddValueInfo("ToolTip", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("ToolTip", string.Empty);
            // FileTypeFilters is registered as a child node of type ModelFileTypeFilters rather
            // than as a value, which is why its property reads this["FileTypeFilters"] instead of
            // calling GetValue. The interface argument ties the child to
            // IModelCommonFileTypeFilters.
            nodeInfo.AddChildInfo("FileTypeFilters", typeof(ModelFileTypeFilters), typeof(DevExpress.ExpressApp.FileAttachments.Win.IModelCommonFileTypeFilters), true);
            nodeInfo.AddValueInfo("DocumentStorageFormat", typeof(DevExpress.ExpressApp.Office.DocumentStorageFormat), false, false, "", "");
            nodeInfo.AddValueInfo("IsVisibleInAnalysis", typeof(bool), false, false, "", "");
            // IsVisibleInAnalysis and MaskSettings take their defaults from the pivot chart and
            // Windows Forms logic classes rather than ModelMemberLogic, matching the module
            // interfaces this class implements.
            nodeInfo.AddDefaultValue("IsVisibleInAnalysis", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetIsVisibleInAnalysisDefaultValue)); 
            nodeInfo.AddValueInfo("ToolTipTitle", typeof(string), true, false, "", "");
            nodeInfo.AddDefaultValue("ToolTipTitle", string.Empty);
            nodeInfo.AddValueInfo("ToolTipIconType", typeof(DevExpress.Persistent.Base.ToolTipIconType), false, false, "", "");
            nodeInfo.AddDefaultValue("ToolTipIconType", DevExpress.Persistent.Base.ToolTipIconType.None);
            nodeInfo.AddValueInfo("MaskSettings", typeof(string), true, false, "", "DevExpress.ExpressApp.Win.SystemModule.MaskSettingsTypeConverter, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
            nodeInfo.AddDefaultValue("MaskSettings", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetMaskSettingsDefaultValue)); 
            // Index gets only a default calculator here, without an AddValueInfo or a property in
            // this class; its value is computed by ModelMemberLogic.Get_Index for each node.
            nodeInfo.AddDefaultValue("Index", new DevExpress.ExpressApp.Model.Core.ModelValueDefaultCalculator(GetIndexDefaultValue)); 
        }
        /// <summary>
        /// Each public static Get...DefaultValue method has the shape ModelValueDefaultCalculator
        /// needs: it takes a ModelNode and returns object. The cast assumes the delegate is only
        /// registered on ModelMember nodes and throws InvalidCastException for any other node type.
        /// The boxed result is what the model uses as the default.
        /// </summary>
        public static object GetModelClassDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetModelClassDefaultValue();
        }
        /// <summary>
        /// The private overload passes this node to ModelMemberLogic.Get_ModelClass, so the rule
        /// for the default lives in the logic class. The same two-step pattern repeats for every
        /// default below.
        /// </summary>
        private object GetModelClassDefaultValue() { return ModelMemberLogic.Get_ModelClass(this);
        }
        public static object GetMemberInfoDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetMemberInfoDefaultValue();
        }
        private object GetMemberInfoDefaultValue() { return ModelMemberLogic.Get_MemberInfo(this);
        }
        public static object GetTypeDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetTypeDefaultValue();
        }
        private object GetTypeDefaultValue() { return ModelMemberLogic.Get_Type(this);
        }
        public static object GetSizeDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetSizeDefaultValue();
        }
        private object GetSizeDefaultValue() { return ModelMemberLogic.Get_Size(this);
        }
        public static object GetAllowAddDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetAllowAddDefaultValue();
        }
        private object GetAllowAddDefaultValue() { return ModelMemberLogic.Get_AllowAdd(this);
        }
        public static object GetDataSourceCriteriaPropertyDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetDataSourceCriteriaPropertyDefaultValue();
        }
        private object GetDataSourceCriteriaPropertyDefaultValue() { return ModelMemberLogic.Get_DataSourceCriteriaProperty(this);
        }
        public static object GetIsVisibleInDetailViewDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetIsVisibleInDetailViewDefaultValue();
        }
        private object GetIsVisibleInDetailViewDefaultValue() { return ModelMemberLogic.Get_IsVisibleInDetailView(this);
        }
        public static object GetIsVisibleInLookupListViewDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetIsVisibleInLookupListViewDefaultValue();
        }
        private object GetIsVisibleInLookupListViewDefaultValue() { return ModelMemberLogic.Get_IsVisibleInLookupListView(this);
        }
        public static object GetIsVisibleInListViewDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetIsVisibleInListViewDefaultValue();
        }
        private object GetIsVisibleInListViewDefaultValue() { return ModelMemberLogic.Get_IsVisibleInListView(this);
        }
        public static object GetAllowNullDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetAllowNullDefaultValue();
        }
        /// <summary>
        /// AllowNull has no setter on its property, so the value computed by
        /// ModelMemberLogic.Get_AllowNull is the only one this class provides for it.
        /// </summary>
        private object GetAllowNullDefaultValue() { return ModelMemberLogic.Get_AllowNull(this);
        }
        public static object GetEditMaskDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetEditMaskDefaultValue();
        }
        private object GetEditMaskDefaultValue() { return ModelMemberLogic.Get_EditMask(this);
        }
        public static object GetEditMaskTypeDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetEditMaskTypeDefaultValue();
        }
        private object GetEditMaskTypeDefaultValue() { return ModelMemberLogic.Get_EditMaskType(this);
        }
        public static object GetIsPasswordDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetIsPasswordDefaultValue();
        }
        private object GetIsPasswordDefaultValue() { return ModelMemberLogic.Get_IsPassword(this);
        }
        public static object GetDisplayFormatDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetDisplayFormatDefaultValue();
        }
        private object GetDisplayFormatDefaultValue() { return ModelMemberLogic.Get_DisplayFormat(this);
        }
        public static object GetRowCountDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetRowCountDefaultValue();
        }
        private object GetRowCountDefaultValue() { return ModelMemberLogic.Get_RowCount(this);
        }
        public static object GetAllowEditDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetAllowEditDefaultValue();
        }
        private object GetAllowEditDefaultValue() { return ModelMemberLogic.Get_AllowEdit(this);
        }
        public static object GetLookupPropertyDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetLookupPropertyDefaultValue();
        }
        private object GetLookupPropertyDefaultValue() { return ModelMemberLogic.Get_LookupProperty(this);
        }
        public static object GetDataSourceCriteriaDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetDataSourceCriteriaDefaultValue();
        }
        private object GetDataSourceCriteriaDefaultValue() { return ModelMemberLogic.Get_DataSourceCriteria(this);
        }
        public static object GetCaptionForTrueDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetCaptionForTrueDefaultValue();
        }
        private object GetCaptionForTrueDefaultValue() { return ModelMemberLogic.Get_CaptionForTrue(this);
        }
        public static object GetCaptionForFalseDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetCaptionForFalseDefaultValue();
        }
        private object GetCaptionForFalseDefaultValue() { return ModelMemberLogic.Get_CaptionForFalse(this);
        }
        public static object GetLookupEditorModeDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetLookupEditorModeDefaultValue();
        }
        private object GetLookupEditorModeDefaultValue() { return ModelMemberLogic.Get_LookupEditorMode(this);
        }
        public static object GetImmediatePostDataDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetImmediatePostDataDefaultValue();
        }
        private object GetImmediatePostDataDefaultValue() { return ModelMemberLogic.Get_ImmediatePostData(this);
        }
        public static object GetPropertyEditorTypesDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetPropertyEditorTypesDefaultValue();
        }
        private object GetPropertyEditorTypesDefaultValue() { return ModelMemberLogic.Get_PropertyEditorTypes(this);
        }
        public static object GetPropertyEditorTypeDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetPropertyEditorTypeDefaultValue();
        }
        /// <summary>
        /// The value returned here is the one that the ModelValuePersistentPathCalculator
        /// registered in InitializeNodeInfo wraps, not a default handed straight to the model like
        /// the others.
        /// </summary>
        private object GetPropertyEditorTypeDefaultValue() { return ModelMemberLogic.Get_PropertyEditorType(this);
        }
        public static object GetAllowClearDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetAllowClearDefaultValue();
        }
        private object GetAllowClearDefaultValue() { return ModelMemberLogic.Get_AllowClear(this);
        }
        public static object GetNullTextDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetNullTextDefaultValue();
        }
        private object GetNullTextDefaultValue() { return ModelMemberLogic.Get_NullText(this);
        }
        public static object GetIsVisibleInAnalysisDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetIsVisibleInAnalysisDefaultValue();
        }
        /// <summary>
        /// Unlike the other default methods, this one delegates to
        /// ModelMemberPivotChartVisibilityLogic, passing this node as the member whose analysis
        /// visibility is computed.
        /// </summary>
        private object GetIsVisibleInAnalysisDefaultValue() { return DevExpress.ExpressApp.PivotChart.ModelMemberPivotChartVisibilityLogic.Get_IsVisibleInAnalysis(this);
        }
        public static object GetMaskSettingsDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetMaskSettingsDefaultValue();
        }
        /// <summary>
        /// The mask settings default comes from MaskSettingsLogic, so it can differ from EditMask,
        /// whose default comes from ModelMemberLogic.
        /// </summary>
        private object GetMaskSettingsDefaultValue() { return DevExpress.ExpressApp.Win.SystemModule.MaskSettingsLogic.Get_MaskSettings(this);
        }
        public static object GetIndexDefaultValue(ModelNode node) {
            return ((ModelMember)node).GetIndexDefaultValue();
        }
        /// <summary>
        /// Index has no property in this class, so this method and the static wrapper above are the
        /// only places here that touch it.
        /// </summary>
        private object GetIndexDefaultValue() { return ModelMemberLogic.Get_Index(this);
        }
        /// <summary>
        /// The constructor stores nothing of its own; node info and id go straight to ModelNode,
        /// and Create is the factory that calls it.
        /// </summary>
        public ModelMember(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
        }
    }
}
