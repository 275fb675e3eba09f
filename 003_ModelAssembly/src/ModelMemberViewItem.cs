/*
 * Defines one node of the application model that holds the settings of a view item bound to a
 * class member: caption, masks, lookup data source, image options, tooltip and editor type. The
 * state lives in the base ModelNode, not in fields. InitializeNodeInfo registers each setting by
 * string name, type and flags, and attaches a default calculator to most of them. Each public
 * property reads or writes its setting through GetValue and SetValue under that same name. Most
 * calculators copy the same-named setting from the linked ModelMember node. A few defer to
 * ModelMemberViewItemDomainLogic or MaskSettingsLogic.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp.Win.SystemModule;
using DevExpress.Persistent.Base;

/// <summary>
/// The interfaces are implemented by properties that only forward to the base value storage by
/// name. The single field is the logic object that resolves the linked member.
/// </summary>
public class ModelMemberViewItem : ModelNode, IModelMemberViewItem, IModelNode, IModelCommonMemberViewItem, IModelToolTip, IModelLayoutElement, IModelToolTipOptions, IModelMaskSettings {
    /// <summary>
    /// Created in the constructor for each node and read only by GetModelMemberDefaultValue. All
    /// other domain-logic defaults call static methods of the same class instead.
    /// </summary>
    private ModelMemberViewItemDomainLogic memberViewItemLogic;

    /// <summary>
    /// Builds a node from its node info and id by running the constructor, so every node made this
    /// way has its logic object before any default is computed.
    /// </summary>
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelMemberViewItem(nodeInfo, nodeId);
    }

    /// <summary>
    /// Each AddValueInfo names a setting and its type, and the AddDefaultValue after it attaches
    /// how the default is computed. In these calls the first flag is true for exactly the settings
    /// whose properties carry Localizable(true). The second flag is true for exactly the four
    /// get-only properties ModelMember, Views, ParentView and PropertyEditorTypes. The names are
    /// the keys the properties below pass to GetValue and SetValue, so both sides must change
    /// together.
    /// </summary>
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        // The linked member is registered with the read-only flag and its default comes from the
        // logic object, so it has no setter below.
        nodeInfo.AddValueInfo("ModelMember", typeof(IModelMember), false, true, "", "");
        // Like the domain-logic defaults that follow, this calculator passes null as the third
        // argument.
        nodeInfo.AddDefaultValue("ModelMember", new ModelValueDefaultCalculator(GetModelMemberDefaultValue), null);
        // DataSourceProperty and DataSourceCriteriaProperty take their defaults from static domain
        // logic rather than from the linked member.
        nodeInfo.AddValueInfo("DataSourceProperty", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("DataSourceProperty", new ModelValueDefaultCalculator(GetDataSourcePropertyDefaultValue), null);
        nodeInfo.AddValueInfo("DataSourceCriteriaProperty", typeof(string), false, false, "", "");
        nodeInfo.AddDefaultValue("DataSourceCriteriaProperty", new ModelValueDefaultCalculator(GetDataSourceCriteriaPropertyDefaultValue), null);
        // PropertyName is the only setting here with no AddDefaultValue call, so no calculator is
        // attached to it.
        nodeInfo.AddValueInfo("PropertyName", typeof(string), false, false, "", "");
        // MaxLength's default comes from domain logic, not from the member's own setting.
        nodeInfo.AddValueInfo("MaxLength", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("MaxLength", new ModelValueDefaultCalculator(GetMaxLengthDefaultValue), null);
        // Views is a read-only list whose default comes from domain logic. View below names it as
        // its fifth argument.
        nodeInfo.AddValueInfo("Views", typeof(IModelList<IModelView>), false, true, "", "");
        nodeInfo.AddDefaultValue("Views", new ModelValueDefaultCalculator(GetViewsDefaultValue), null);
        // The fifth argument pairs View with the Views list, the same pattern PropertyEditorType
        // follows with PropertyEditorTypes.
        nodeInfo.AddValueInfo("View", typeof(IModelView), false, false, "Views", "");
        // View uses a ModelValuePersistentPathCalculator with no inner calculator, unlike
        // PropertyEditorType, which wraps one.
        nodeInfo.AddDefaultValue("View", new ModelValuePersistentPathCalculator());
        // ParentView is read-only and its default comes from domain logic.
        nodeInfo.AddValueInfo("ParentView", typeof(IModelView), false, true, "", "");
        nodeInfo.AddDefaultValue("ParentView", new ModelValueDefaultCalculator(GetParentViewDefaultValue), null);
        // The four image-editor settings all take their defaults from static domain logic methods.
        nodeInfo.AddValueInfo("ImageEditorCustomHeight", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageEditorCustomHeight", new ModelValueDefaultCalculator(GetImageEditorCustomHeightDefaultValue), null);
        nodeInfo.AddValueInfo("ImageEditorMode", typeof(ImageEditorMode), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageEditorMode", new ModelValueDefaultCalculator(GetImageEditorModeDefaultValue), null);
        nodeInfo.AddValueInfo("ImageEditorFixedWidth", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageEditorFixedWidth", new ModelValueDefaultCalculator(GetImageEditorFixedWidthDefaultValue), null);
        nodeInfo.AddValueInfo("ImageEditorFixedHeight", typeof(int), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageEditorFixedHeight", new ModelValueDefaultCalculator(GetImageEditorFixedHeightDefaultValue), null);
        // From here on, each calculator that reads the same-named setting of ModelMember passes
        // the name ModelMember as the third argument. Calculators that do not read it, such as
        // those of AllowClear and MaskSettings, pass null there.
        nodeInfo.AddValueInfo("EditMask", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("EditMask", new ModelValueDefaultCalculator(GetEditMaskDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("EditMaskType", typeof(EditMaskType), false, false, "", "");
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
        nodeInfo.AddValueInfo("DataSourcePropertyIsNullMode", typeof(DataSourcePropertyIsNullMode), false, false, "", "");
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
        nodeInfo.AddValueInfo("ImageSizeMode", typeof(ImageSizeMode), false, false, "", "");
        nodeInfo.AddDefaultValue("ImageSizeMode", new ModelValueDefaultCalculator(GetImageSizeModeDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("PredefinedValues", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("PredefinedValues", new ModelValueDefaultCalculator(GetPredefinedValuesDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("LookupEditorMode", typeof(LookupEditorMode), false, false, "", "");
        nodeInfo.AddDefaultValue("LookupEditorMode", new ModelValueDefaultCalculator(GetLookupEditorModeDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("ImmediatePostData", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("ImmediatePostData", new ModelValueDefaultCalculator(GetImmediatePostDataDefaultValue), "ModelMember");
        // PropertyEditorTypes is read-only and copied from the member. PropertyEditorType on the
        // next call names it as its fifth argument.
        nodeInfo.AddValueInfo("PropertyEditorTypes", typeof(IEnumerable<Type>), false, true, "", "");
        nodeInfo.AddDefaultValue("PropertyEditorTypes", new ModelValueDefaultCalculator(GetPropertyEditorTypesDefaultValue), "ModelMember");
        // The last argument names the same type converter that the PropertyEditorType property
        // carries in its TypeConverter attribute. MaskSettings at the end follows the same pattern
        // with its own converter.
        nodeInfo.AddValueInfo("PropertyEditorType", typeof(Type), false, false, "PropertyEditorTypes", "DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        // The persistent path calculator wraps the ordinary default calculator, so the
        // member-derived editor type is its inner default.
        nodeInfo.AddDefaultValue("PropertyEditorType", new ModelValuePersistentPathCalculator(
            new ModelValueDefaultCalculator(GetPropertyEditorTypeDefaultValue)));
        // AllowClear sits among the member-derived settings, but its default comes from domain
        // logic, hence null as the third argument.
        nodeInfo.AddValueInfo("AllowClear", typeof(bool), false, false, "", "");
        nodeInfo.AddDefaultValue("AllowClear", new ModelValueDefaultCalculator(GetAllowClearDefaultValue), null);
        nodeInfo.AddValueInfo("NullText", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("NullText", new ModelValueDefaultCalculator(GetNullTextDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("ToolTip", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("ToolTip", new ModelValueDefaultCalculator(GetToolTipDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("ToolTipTitle", typeof(string), true, false, "", "");
        nodeInfo.AddDefaultValue("ToolTipTitle", new ModelValueDefaultCalculator(GetToolTipTitleDefaultValue), "ModelMember");
        nodeInfo.AddValueInfo("ToolTipIconType", typeof(ToolTipIconType), false, false, "", "");
        nodeInfo.AddDefaultValue("ToolTipIconType", new ModelValueDefaultCalculator(GetToolTipIconTypeDefaultValue), "ModelMember");
        // MaskSettings is registered with its converter name, and its default comes from
        // MaskSettingsLogic rather than from the member.
        nodeInfo.AddValueInfo("MaskSettings", typeof(string), true, false, "", "DevExpress.ExpressApp.Win.SystemModule.MaskSettingsTypeConverter, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a");
        nodeInfo.AddDefaultValue("MaskSettings", new ModelValueDefaultCalculator(GetMaskSettingsDefaultValue), null);
    }

    /// <summary>
    /// Each static Get...DefaultValue is the delegate handed to ModelValueDefaultCalculator. It
    /// casts the node to this class and forwards to the private method of the same name. A node of
    /// another type makes the cast throw InvalidCastException.
    /// </summary>
    public static object GetModelMemberDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetModelMemberDefaultValue();

    /// <summary>
    /// The only default that uses the instance field, so it needs the constructor to have assigned
    /// it. Every member-derived default below reads the ModelMember property, which reaches this
    /// method through its calculator.
    /// </summary>
    private object GetModelMemberDefaultValue() => memberViewItemLogic.Get_ModelMember(this);

    public static object GetDataSourcePropertyDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetDataSourcePropertyDefaultValue();

    /// <summary>
    /// Passes this node to the static domain logic, which gets the node and not only its member.
    /// </summary>
    private object GetDataSourcePropertyDefaultValue() => ModelMemberViewItemDomainLogic.Get_DataSourceProperty(this);

    public static object GetDataSourceCriteriaPropertyDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetDataSourceCriteriaPropertyDefaultValue();

    /// <summary>
    /// Same forwarding pattern as DataSourceProperty, to a separate static method.
    /// </summary>
    private object GetDataSourceCriteriaPropertyDefaultValue() => ModelMemberViewItemDomainLogic.Get_DataSourceCriteriaProperty(this);

    public static object GetMaxLengthDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetMaxLengthDefaultValue();

    /// <summary>
    /// MaxLength comes from domain logic, so it need not equal any value on the linked member.
    /// </summary>
    private object GetMaxLengthDefaultValue() => ModelMemberViewItemDomainLogic.Get_MaxLength(this);

    public static object GetViewsDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetViewsDefaultValue();

    /// <summary>
    /// The returned object is what the read-only Views property receives when no value is stored.
    /// </summary>
    private object GetViewsDefaultValue() => ModelMemberViewItemDomainLogic.Get_Views(this);

    public static object GetParentViewDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetParentViewDefaultValue();

    /// <summary>
    /// The parent view is computed by domain logic from this node.
    /// </summary>
    private object GetParentViewDefaultValue() => ModelMemberViewItemDomainLogic.Get_ParentView(this);

    public static object GetImageEditorCustomHeightDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetImageEditorCustomHeightDefaultValue();

    /// <summary>
    /// Each of the image-editor defaults has its own static domain method taking this node.
    /// </summary>
    private object GetImageEditorCustomHeightDefaultValue() => ModelMemberViewItemDomainLogic.Get_ImageEditorCustomHeight(this);

    public static object GetImageEditorModeDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetImageEditorModeDefaultValue();

    private object GetImageEditorModeDefaultValue() => ModelMemberViewItemDomainLogic.Get_ImageEditorMode(this);

    public static object GetImageEditorFixedWidthDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetImageEditorFixedWidthDefaultValue();

    private object GetImageEditorFixedWidthDefaultValue() => ModelMemberViewItemDomainLogic.Get_ImageEditorFixedWidth(this);

    public static object GetImageEditorFixedHeightDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetImageEditorFixedHeightDefaultValue();

    private object GetImageEditorFixedHeightDefaultValue() => ModelMemberViewItemDomainLogic.Get_ImageEditorFixedHeight(this);

    public static object GetEditMaskDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetEditMaskDefaultValue();

    /// <summary>
    /// With no linked member this yields null, so there is no edit mask by default. Otherwise the
    /// member's EditMask is mirrored.
    /// </summary>
    private object GetEditMaskDefaultValue() => ModelMember?.EditMask;

    public static object GetEditMaskTypeDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetEditMaskTypeDefaultValue();

    /// <summary>
    /// Null-conditional access on an enum gives a nullable value, and boxing a null nullable gives
    /// null. The ?? default(EditMaskType) makes a missing member yield the enum's zero value
    /// instead.
    /// </summary>
    private object GetEditMaskTypeDefaultValue() => ModelMember?.EditMaskType ?? default(EditMaskType);

    public static object GetIsPasswordDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetIsPasswordDefaultValue();

    /// <summary>
    /// Example: a member with IsPassword true yields true. No linked member yields false.
    /// </summary>
    private object GetIsPasswordDefaultValue() => ModelMember?.IsPassword ?? false;

    public static object GetDisplayFormatDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetDisplayFormatDefaultValue();

    /// <summary>
    /// Reference-typed settings such as this one just return null when there is no member; no
    /// fallback is needed.
    /// </summary>
    private object GetDisplayFormatDefaultValue() => ModelMember?.DisplayFormat;

    public static object GetCaptionDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetCaptionDefaultValue();

    /// <summary>
    /// The caption follows the member's caption until a value is stored on this node under the same
    /// key.
    /// </summary>
    private object GetCaptionDefaultValue() => ModelMember?.Caption;

    public static object GetRowCountDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetRowCountDefaultValue();

    /// <summary>
    /// Example: a member with RowCount 3 yields a boxed 3. No linked member yields a boxed 0, not
    /// null, so the int property gets a value.
    /// </summary>
    private object GetRowCountDefaultValue() => ModelMember?.RowCount ?? 0;

    public static object GetAllowEditDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetAllowEditDefaultValue();

    /// <summary>
    /// An item with no linked member gets false here, so AllowEdit starts false for it.
    /// </summary>
    private object GetAllowEditDefaultValue() => ModelMember?.AllowEdit ?? false;

    public static object GetLookupPropertyDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetLookupPropertyDefaultValue();

    /// <summary>
    /// Null when there is no member, leaving the lookup property unset.
    /// </summary>
    private object GetLookupPropertyDefaultValue() => ModelMember?.LookupProperty;

    public static object GetDataSourcePropertyIsNullModeDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetDataSourcePropertyIsNullModeDefaultValue();

    /// <summary>
    /// Falls back to the enum's zero value when no member is linked, matching the pattern for the
    /// other enum settings.
    /// </summary>
    private object GetDataSourcePropertyIsNullModeDefaultValue() => ModelMember?.DataSourcePropertyIsNullMode ?? default(DataSourcePropertyIsNullMode);

    public static object GetDataSourcePropertyIsNullCriteriaDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetDataSourcePropertyIsNullCriteriaDefaultValue();

    /// <summary>
    /// Criteria strings are copied as they are from the member; nothing is parsed here.
    /// </summary>
    private object GetDataSourcePropertyIsNullCriteriaDefaultValue() => ModelMember?.DataSourcePropertyIsNullCriteria;

    public static object GetDataSourceCriteriaDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetDataSourceCriteriaDefaultValue();

    /// <summary>
    /// Same copy-or-null pattern as the is-null criteria above.
    /// </summary>
    private object GetDataSourceCriteriaDefaultValue() => ModelMember?.DataSourceCriteria;

    public static object GetCaptionForTrueDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetCaptionForTrueDefaultValue();

    /// <summary>
    /// Both Boolean captions mirror the member's, and each falls back to null on its own.
    /// </summary>
    private object GetCaptionForTrueDefaultValue() => ModelMember?.CaptionForTrue;

    public static object GetCaptionForFalseDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetCaptionForFalseDefaultValue();

    private object GetCaptionForFalseDefaultValue() => ModelMember?.CaptionForFalse;

    public static object GetImageForTrueDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetImageForTrueDefaultValue();

    /// <summary>
    /// Image names are plain strings copied from the member; no image is loaded here.
    /// </summary>
    private object GetImageForTrueDefaultValue() => ModelMember?.ImageForTrue;

    public static object GetImageForFalseDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetImageForFalseDefaultValue();

    private object GetImageForFalseDefaultValue() => ModelMember?.ImageForFalse;

    public static object GetImageSizeModeDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetImageSizeModeDefaultValue();

    /// <summary>
    /// A missing member yields default(ImageSizeMode), the enum's zero value.
    /// </summary>
    private object GetImageSizeModeDefaultValue() => ModelMember?.ImageSizeMode ?? default(ImageSizeMode);

    public static object GetPredefinedValuesDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetPredefinedValuesDefaultValue();

    /// <summary>
    /// The semicolon-separated list is copied as one string and not split here.
    /// </summary>
    private object GetPredefinedValuesDefaultValue() => ModelMember?.PredefinedValues;

    public static object GetLookupEditorModeDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetLookupEditorModeDefaultValue();

    /// <summary>
    /// Falls back to the enum's zero value when no member is linked.
    /// </summary>
    private object GetLookupEditorModeDefaultValue() => ModelMember?.LookupEditorMode ?? default(LookupEditorMode);

    public static object GetImmediatePostDataDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetImmediatePostDataDefaultValue();

    /// <summary>
    /// False when no member is linked, the same as the member-derived Boolean defaults above.
    /// </summary>
    private object GetImmediatePostDataDefaultValue() => ModelMember?.ImmediatePostData ?? false;

    public static object GetPropertyEditorTypesDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetPropertyEditorTypesDefaultValue();

    /// <summary>
    /// The candidate editor types come from the member, or are null when none is linked.
    /// </summary>
    private object GetPropertyEditorTypesDefaultValue() => ModelMember?.PropertyEditorTypes;

    public static object GetPropertyEditorTypeDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetPropertyEditorTypeDefaultValue();

    /// <summary>
    /// This is the inner calculator wrapped by the persistent path calculator registered for
    /// PropertyEditorType.
    /// </summary>
    private object GetPropertyEditorTypeDefaultValue() => ModelMember?.PropertyEditorType;

    public static object GetAllowClearDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetAllowClearDefaultValue();

    /// <summary>
    /// Unlike its neighbours, this default is taken from domain logic that receives the whole node.
    /// </summary>
    private object GetAllowClearDefaultValue() => ModelMemberViewItemDomainLogic.Get_AllowClear(this);

    public static object GetNullTextDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetNullTextDefaultValue();

    /// <summary>
    /// Null when no member is linked, so no placeholder text is set by default.
    /// </summary>
    private object GetNullTextDefaultValue() => ModelMember?.NullText;

    public static object GetToolTipDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetToolTipDefaultValue();

    /// <summary>
    /// The tooltip text mirrors the member's tooltip, or is null when no member is linked.
    /// </summary>
    private object GetToolTipDefaultValue() => ModelMember?.ToolTip;

    public static object GetToolTipTitleDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetToolTipTitleDefaultValue();

    /// <summary>
    /// Uses as rather than a cast. A linked member that does not implement IModelToolTipOptions
    /// yields a null title instead of an exception.
    /// </summary>
    private object GetToolTipTitleDefaultValue() => (ModelMember as IModelToolTipOptions)?.ToolTipTitle;

    public static object GetToolTipIconTypeDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetToolTipIconTypeDefaultValue();

    /// <summary>
    /// The same as-cast guard applies here. When the member is missing or lacks the interface, the
    /// result is the enum's zero value.
    /// </summary>
    private object GetToolTipIconTypeDefaultValue() => (ModelMember as IModelToolTipOptions)?.ToolTipIconType ?? default(ToolTipIconType);

    public static object GetMaskSettingsDefaultValue(ModelNode node) => ((ModelMemberViewItem)node).GetMaskSettingsDefaultValue();

    /// <summary>
    /// Mask settings come from MaskSettingsLogic, a different helper from the member view item
    /// domain logic.
    /// </summary>
    private object GetMaskSettingsDefaultValue() => MaskSettingsLogic.Get_MaskSettings(this);

    /// <summary>
    /// Hands node info and id to ModelNode, then creates the logic object that
    /// GetModelMemberDefaultValue needs.
    /// </summary>
    public ModelMemberViewItem(ModelNodeInfo nodeInfo, string nodeId)
        : base(nodeInfo, nodeId) {
        memberViewItemLogic = new ModelMemberViewItemDomainLogic();
    }

    /// <summary>
    /// Get-only: no SetValue is ever called for ModelMember in this class, matching its read-only
    /// registration.
    /// </summary>
    [Description("Specifies the property that the current Property Editor displays in a UI.")]
    [Category("Data")]
    public IModelMember ModelMember => GetValue<IModelMember>("ModelMember");

    [Description("Specifies the property that the current Property Editor must display, instead of its predefined property.")]
    [Category("Data")]
    public string DataSourceProperty {
        // The getter and setter pairs below read and write under the exact name registered in
        // InitializeNodeInfo. The generic argument mirrors the registered type, here string.
        get => GetValue<string>("DataSourceProperty");
        set => SetValue("DataSourceProperty", value);
    }

    [Description("Specifies the name of the property of the CriteriaOperator type, whose value is used to filter a Lookup Property Editor displayed for the current property.")]
    [Category("Data")]
    public string DataSourceCriteriaProperty {
        get => GetValue<string>("DataSourceCriteriaProperty");
        set => SetValue("DataSourceCriteriaProperty", value);
    }

    [Description("Specifies the name of the property that the current column displays in a UI.")]
    [Category("Data")]
    public string PropertyName {
        // No default calculator is registered for this key, unlike every other settable property
        // here.
        get => GetValue<string>("PropertyName");
        set => SetValue("PropertyName", value);
    }

    [Description("Specifies the maximum number of characters that users can type in the Property Editor.")]
    [Category("Layout")]
    public int MaxLength {
        // Registered as int, so GetValue<int> matches the type given to AddValueInfo.
        get => GetValue<int>("MaxLength");
        set => SetValue("MaxLength", value);
    }

    /// <summary>
    /// Read-only list. Its default comes from Get_Views in the domain logic.
    /// </summary>
    public IModelList<IModelView> Views => GetValue<IModelList<IModelView>>("Views");

    [Description("Specifies a View  for a Property Editor to display. Has effect for the ListPropertyEditor, DetailPropertyEditor, ObjectPropertyEditor, and LookupPropertyEditor types.")]
    [Category("Appearance")]
    public IModelView View
    {
        // Settable view whose registration names Views as its fifth argument and uses a persistent
        // path calculator for its default.
        get => GetValue<IModelView>("View");
        set => SetValue("View", value);
    }

    /// <summary>
    /// Read-only and computed by domain logic. It has no Description or Category attributes, unlike
    /// the settable properties.
    /// </summary>
    public IModelView ParentView => GetValue<IModelView>("ParentView");

    [Description("Specifies the height of inplace Image Property Editors.")]
    [Category("Layout")]
    public int ImageEditorCustomHeight {
        // The image-editor sizes are ints whose defaults come from static domain methods, not from
        // the member.
        get => GetValue<int>("ImageEditorCustomHeight");
        set => SetValue("ImageEditorCustomHeight", value);
    }

    [Description("Specifies the repository item used to display the current property in List Views.")]
    [Category("Appearance")]
    public ImageEditorMode ImageEditorMode {
        // Enum-typed setting whose default comes from domain logic rather than from the member.
        get => GetValue<ImageEditorMode>("ImageEditorMode");
        set => SetValue("ImageEditorMode", value);
    }

    [Description("Specifies the fixed width of the current Property Editor.")]
    [Category("Layout")]
    public int ImageEditorFixedWidth {
        get => GetValue<int>("ImageEditorFixedWidth");
        set => SetValue("ImageEditorFixedWidth", value);
    }

    [Description("Specifies the fixed height of the current Property Editor.")]
    [Category("Layout")]
    public int ImageEditorFixedHeight {
        get => GetValue<int>("ImageEditorFixedHeight");
        set => SetValue("ImageEditorFixedHeight", value);
    }

    [Description("Specifies a mask expression for a Property Editor.")]
    [Category("Format")]
    [Localizable(true)]
    public string EditMask {
        // Localizable, matching the true first flag in its registration. Its default is the
        // member's EditMask.
        get => GetValue<string>("EditMask");
        set => SetValue("EditMask", value);
    }

    [Description("Specifies the edit mask type of a value in the current Property Editor.")]
    [Category("Format")]
    public EditMaskType EditMaskType {
        // Defaults to the member's mask type, or the enum's zero value without a member.
        get => GetValue<EditMaskType>("EditMaskType");
        set => SetValue("EditMaskType", value);
    }

    [Description("Specifies whether the current Property Editor displays a password to determine whether its value should be typed as a password.")]
    [Category("Behavior")]
    public bool IsPassword {
        // Defaults to the member's IsPassword, or false without a member.
        get => GetValue<bool>("IsPassword");
        set => SetValue("IsPassword", value);
    }

    [Description("Specifies a display format pattern for a Property Editor‘s value.")]
    [Category("Format")]
    [Localizable(true)]
    public string DisplayFormat {
        // Localizable display format. Its default mirrors the member's DisplayFormat or is null.
        get => GetValue<string>("DisplayFormat");
        set => SetValue("DisplayFormat", value);
    }

    [Description("Specifies the caption of the current Property Editor.")]
    [Localizable(true)]
    public string Caption {
        // Caption has no Category attribute but is Localizable. Its default mirrors the member's
        // caption.
        get => GetValue<string>("Caption");
        set => SetValue("Caption", value);
    }

    [Description("Specifies the row count of a Property Editor.")]
    [Category("Layout")]
    public int RowCount {
        // Defaults to the member's RowCount, or 0 when no member is linked.
        get => GetValue<int>("RowCount");
        set => SetValue("RowCount", value);
    }

    [Description("Specifies whether or not the current Property Editor should be read-only.")]
    [Category("Behavior")]
    public bool AllowEdit {
        // Defaults to the member's AllowEdit, or false when no member is linked.
        get => GetValue<bool>("AllowEdit");
        set => SetValue("AllowEdit", value);
    }

    [Description("Specifies the property whose value is displayed in the text editor of the current Property Editor, if it represents a Lookup Property Editor.")]
    [Category("Data")]
    public string LookupProperty {
        // Defaults to the member's LookupProperty, or null.
        get => GetValue<string>("LookupProperty");
        set => SetValue("LookupProperty", value);
    }

    [Description("Specifies objects displayed in the current Lookup Property Editor, when the IModelMemberViewItem.DataSourceProperty property is null (Nothing in VB).")]
    [Category("Data")]
    public DataSourcePropertyIsNullMode DataSourcePropertyIsNullMode {
        // Defaults to the member's mode, or the enum's zero value without a member.
        get => GetValue<DataSourcePropertyIsNullMode>("DataSourcePropertyIsNullMode");
        set => SetValue("DataSourcePropertyIsNullMode", value);
    }

    [Description("Specifies the criteria upon which a list of objects is formed in the current lookup Property Editor.")]
    [Category("Data")]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string DataSourcePropertyIsNullCriteria {
        // The Editor attribute names a criteria editor control for editing this string. The stored
        // value stays a plain string.
        get => GetValue<string>("DataSourcePropertyIsNullCriteria");
        set => SetValue("DataSourcePropertyIsNullCriteria", value);
    }

    [Description("Specifies filtering criteria for the current Property Editor, if it displays a reference property.")]
    [Category("Data")]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string DataSourceCriteria {
        // Uses the same criteria editor as the is-null criteria. Its default is the member's
        // DataSourceCriteria.
        get => GetValue<string>("DataSourceCriteria");
        set => SetValue("DataSourceCriteria", value);
    }

    [Description("Specifies the caption for the true value of the current Property Editor, if this Property Editor displays a property of the Boolean type.")]
    [Localizable(true)]
    [Category("Appearance")]
    public string CaptionForTrue {
        // Localizable caption whose default is the member's CaptionForTrue, or null.
        get => GetValue<string>("CaptionForTrue");
        set => SetValue("CaptionForTrue", value);
    }

    [Description("Specifies the caption for the false value of the current Property Editor, if this Property Editor displays a property of the Boolean type.")]
    [Localizable(true)]
    [Category("Appearance")]
    public string CaptionForFalse {
        // Localizable caption whose default is the member's CaptionForFalse, or null.
        get => GetValue<string>("CaptionForFalse");
        set => SetValue("CaptionForFalse", value);
    }

    [Description("Specifies the name of the image that is displayed for the property’s True value.")]
    [Category("Appearance")]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    public string ImageForTrue {
        // The Editor attribute names an image gallery control for choosing the name. Its default
        // is the member's ImageForTrue.
        get => GetValue<string>("ImageForTrue");
        set => SetValue("ImageForTrue", value);
    }

    [Description("Specifies the name of the image that is displayed for the property’s False value.")]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [Category("Appearance")]
    public string ImageForFalse {
        // Same gallery editor as ImageForTrue. Its default is the member's ImageForFalse.
        get => GetValue<string>("ImageForFalse");
        set => SetValue("ImageForFalse", value);
    }

    [Description("Specifies how the current Property Editor must resize images.")]
    [Category("Behavior")]
    [DefaultValue(ImageSizeMode.Zoom)]
    public ImageSizeMode ImageSizeMode {
        get => GetValue<ImageSizeMode>("ImageSizeMode");
        set => SetValue("ImageSizeMode", value);
    }

    [Description("Specifies predefined values for the current Property Editor, separated by semicolons.")]
    [Localizable(true)]
    [Category("Data")]
    public string PredefinedValues {
        // Stored as one string. Any splitting on semicolons happens outside this class.
        get => GetValue<string>("PredefinedValues");
        set => SetValue("PredefinedValues", value);
    }

    [Description("Specifies the mode of the current Lookup Property Editor.")]
    [Category("Behavior")]
    public LookupEditorMode LookupEditorMode {
        // Defaults to the member's LookupEditorMode, or the enum's zero value.
        get => GetValue<LookupEditorMode>("LookupEditorMode");
        set => SetValue("LookupEditorMode", value);
    }

    [Description("Specifies whether the property editor’s control value should be passed to the property of a bound object as soon as possible when the value is changed by user. For instance, it allows you to enforce updating other displayed values that are calculated based on the current property.")]
    [Category("Behavior")]
    public bool ImmediatePostData {
        // Defaults to the member's ImmediatePostData, or false without a member.
        get => GetValue<bool>("ImmediatePostData");
        set => SetValue("ImmediatePostData", value);
    }

    /// <summary>
    /// Read-only candidate list copied from the member. PropertyEditorType's registration points to
    /// it by name.
    /// </summary>
    public IEnumerable<Type> PropertyEditorTypes => GetValue<IEnumerable<Type>>("PropertyEditorTypes");

    [Description("Specifies the Property Editor that is used for the current property in a UI.")]
    [Category("Appearance")]
    [TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    [RefreshProperties(RefreshProperties.All)]
    public Type PropertyEditorType {
        // Converted to and from text by the converter named in both the attribute and the
        // registration.
        get => GetValue<Type>("PropertyEditorType");
        set => SetValue("PropertyEditorType", value);
    }

    [Category("Behavior")]
    [Description("Specifies whether or not a user can clear a value in the lookup editor.")]
    public bool AllowClear {
        // Its default comes from domain logic, not from the linked member.
        get => GetValue<bool>("AllowClear");
        set => SetValue("AllowClear", value);
    }

    [Description("Specifies the text that a Property Editor displays when its value is null or String.Empty. WinForms Property Editors also show this text if their value is DBNull.Value")]
    [Category("Misc")]
    [Localizable(true)]
    public string NullText {
        // Localizable. Its default is the member's NullText, or null.
        get => GetValue<string>("NullText");
        set => SetValue("NullText", value);
    }

    [Editor("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [Description("Specifies the tooltip text.")]
    [Localizable(true)]
    [DefaultValue("")]
    public string ToolTip {
        get => GetValue<string>("ToolTip");
        set => SetValue("ToolTip", value);
    }

    [Description("Specifies the title of the tooltip. Has effect in Windows Forms applications only.")]
    [Localizable(true)]
    [DefaultValue("")]
    public string ToolTipTitle {
        // Its default comes from the member only when that member implements IModelToolTipOptions.
        get => GetValue<string>("ToolTipTitle");
        set => SetValue("ToolTipTitle", value);
    }

    [Description("Specifies the tooltip icon. Has effect in Windows Forms applications only.")]
    [DefaultValue(ToolTipIconType.None)]
    public ToolTipIconType ToolTipIconType {
        // Its default comes through the same interface check as the title, with the enum's zero
        // value as the fallback.
        get => GetValue<ToolTipIconType>("ToolTipIconType");
        set => SetValue("ToolTipIconType", value);
    }

    [Category("Format")]
    [Localizable(true)]
    [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.MaskModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [TypeConverter("DevExpress.ExpressApp.Win.SystemModule.MaskSettingsTypeConverter, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
    public string MaskSettings {
        // Its default comes from MaskSettingsLogic, and the string is read and written like every
        // other setting.
        get => GetValue<string>("MaskSettings");
        set => SetValue("MaskSettings", value);
    }
}
