/*
 * ModelMember's IModelMember, IModelCommonMemberViewItem and IModelToolTip members are thin
 * accessors over the node's value store: each getter calls GetValue and each setter calls
 * SetValue, using the property's own name as the key. The type, flags and default behind each key
 * are registered in InitializeNodeInfo, so a property and its registration must change together.
 * ModelClass, MemberInfo, AllowAdd, AllowNull, the three visibility flags and PropertyEditorTypes
 * have no setter here and get their values from the calculators registered for them. The
 * System.ComponentModel attributes control how a property grid groups, describes, edits and
 * converts each value.
 */
using System;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Utils;
using DevExpress.Persistent.Base;
namespace ModelAssembly {
    public partial class ModelMember : DevExpress.ExpressApp.Model.IModelMember, DevExpress.ExpressApp.Model.IModelCommonMemberViewItem, DevExpress.ExpressApp.Model.IModelToolTip {
        /// <summary>
        /// ModelClass has no attributes and no setter; its value comes from
        /// GetModelClassDefaultValue through ModelMemberLogic.
        /// </summary>
        public DevExpress.ExpressApp.Model.IModelClass ModelClass {
            get { return GetValue<DevExpress.ExpressApp.Model.IModelClass>("ModelClass"); }
        }
        /// <summary>
        /// MemberInfo is likewise read-only here, typed as the IMemberInfo of the described member
        /// and supplied by ModelMemberLogic.Get_MemberInfo.
        /// </summary>
        public DevExpress.ExpressApp.DC.IMemberInfo MemberInfo {
            get { return GetValue<DevExpress.ExpressApp.DC.IMemberInfo>("MemberInfo"); }
        }
        /// <summary>
        /// Name has neither a default nor a calculator, so it holds only what is stored on the
        /// node.
        /// </summary>
        [System.ComponentModel.Description("Specifies the current property name.")]
        [System.ComponentModel.Category("Data")]
        public string Name {
            get { return GetValue<string>("Name"); }
            set { SetValue<string>("Name", value); }
        }
        /// <summary>
        /// RefreshProperties.All makes a property grid re-read every property after Type changes.
        /// This matters because defaults such as Size, EditMask and PropertyEditorTypes are
        /// computed from the node and may change with it. The TypeConverter string matches the one
        /// registered for Type.
        /// </summary>
        [System.ComponentModel.Description("Specifies the current property type.")]
        [System.ComponentModel.Category("Data")]
        [System.ComponentModel.TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverterEx, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.All)]
        public Type Type {
            get { return GetValue<Type>("Type"); }
            set { SetValue<Type>("Type", value); }
        }
        /// <summary>
        /// Size is an int with a computed default from ModelMemberLogic.Get_Size, so an unset node
        /// still reports a length.
        /// </summary>
        [System.ComponentModel.Description("Specifies the maximum number of characters that users can type in Property Editors of the current string property. You can also specify the current member’s XPMemberInfo.MappingFieldSize property (XPO only) or apply FieldSizeAttribute to it. Property Editors ignore the IModelMember.Size property if its value is more than the XPMemberInfo.MappingFieldSize or FieldSizeAttribute value.")]
        [System.ComponentModel.Category("Layout")]
        public int Size {
            get { return GetValue<int>("Size"); }
            set { SetValue<int>("Size", value); }
        }
        /// <summary>
        /// AllowAdd has no setter, so its value always comes from the registered calculator.
        /// </summary>
        [System.ComponentModel.Description("Considered for the XPCollection type properties, with an abstract class as a generic parameter. Specifies whether instances of this abstract class are added to a List View that displays the current property.")]
        [System.ComponentModel.Category("Behavior")]
        public DevExpress.ExpressApp.Model.AllowAdd AllowAdd {
            get { return GetValue<DevExpress.ExpressApp.Model.AllowAdd>("AllowAdd"); }
        }
        [System.ComponentModel.Description("Specifies whether the current property is custom.")]
        [System.ComponentModel.Category("Behavior")]
        public bool IsCustom {
            get { return GetValue<bool>("IsCustom"); }
            set { SetValue<bool>("IsCustom", value); }
        }
        /// <summary>
        /// RefreshProperties.All here means that toggling IsCalculated refreshes the whole grid, so
        /// dependent properties such as Expression are redisplayed right away.
        /// </summary>
        [System.ComponentModel.Description("Specifies whether or not the custom field is calculated.")]
        [System.ComponentModel.Category("Behavior")]
        [System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.All)]
        public bool IsCalculated {
            get { return GetValue<bool>("IsCalculated"); }
            set { SetValue<bool>("IsCalculated", value); }
        }
        /// <summary>
        /// Expression is a plain string with no default. The Editor attribute names an expression
        /// editor control by its assembly-qualified name, so that control is only loaded where the
        /// grid opens the editor.
        /// </summary>
        [System.ComponentModel.Description("Specifies an expression used to calculate the custom field value.")]
        [System.ComponentModel.Category("Data")]
        [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ExpressionModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", typeof(System.Drawing.Design.UITypeEditor))]
        public string Expression {
            get { return GetValue<string>("Expression"); }
            set { SetValue<string>("Expression", value); }
        }
        [System.ComponentModel.Description("Specifies the property that the current Property Editor must display, instead of its predefined property.")]
        [System.ComponentModel.Category("Data")]
        public string DataSourceProperty {
            get { return GetValue<string>("DataSourceProperty"); }
            set { SetValue<string>("DataSourceProperty", value); }
        }
        /// <summary>
        /// DataSourceCriteriaProperty takes a computed default from ModelMemberLogic, while
        /// DataSourceProperty above has none.
        /// </summary>
        [System.ComponentModel.Description("Specifies the name of the property of the CriteriaOperator type, whose value is used to filter a Lookup Property Editor displayed for the current property.")]
        [System.ComponentModel.Category("Data")]
        public string DataSourceCriteriaProperty {
            get { return GetValue<string>("DataSourceCriteriaProperty"); }
            set { SetValue<string>("DataSourceCriteriaProperty", value); }
        }
        /// <summary>
        /// The DefaultValue(true) attribute informs the property grid only. A read goes through
        /// GetValue, whose default for this key is the calculator registered in InitializeNodeInfo.
        /// </summary>
        [System.ComponentModel.Description("Specifies whether the Property Editor that corresponds to a property is visible in a Detail View.")]
        [System.ComponentModel.DefaultValue(true)]
        [System.ComponentModel.Category("Behavior")]
        public bool? IsVisibleInDetailView {
            get { return GetValue<bool?>("IsVisibleInDetailView"); }
        }
        /// <summary>
        /// As with IsVisibleInDetailView, DefaultValue(false) informs the property grid, while the
        /// stored default is computed by ModelMemberLogic.Get_IsVisibleInLookupListView.
        /// </summary>
        [System.ComponentModel.Description("Specifies whether the current property is displayed in Lookup List Views, together with the default lookup property.")]
        [System.ComponentModel.DefaultValue(false)]
        [System.ComponentModel.Category("Behavior")]
        public bool? IsVisibleInLookupListView {
            get { return GetValue<bool?>("IsVisibleInLookupListView"); }
        }
        /// <summary>
        /// Unlike its two siblings, IsVisibleInListView carries no DefaultValue attribute; its
        /// default is still the registered calculator.
        /// </summary>
        [System.ComponentModel.Description("Specifies whether the column that corresponds to a property is initially visible in a List View.")]
        [System.ComponentModel.Category("Behavior")]
        public bool? IsVisibleInListView {
            get { return GetValue<bool?>("IsVisibleInListView"); }
        }
        /// <summary>
        /// The DefaultValue attributes on both image editor modes equal the PictureEdit constants
        /// registered for them.
        /// </summary>
        [System.ComponentModel.Description("Specifies the inplace editor used to display the current property in List Views.")]
        [System.ComponentModel.Category("Behavior")]
        [System.ComponentModel.DefaultValue(DevExpress.Persistent.Base.ImageEditorMode.PictureEdit)]
        public DevExpress.Persistent.Base.ImageEditorMode ListViewImageEditorMode {
            get { return GetValue<DevExpress.Persistent.Base.ImageEditorMode>("ListViewImageEditorMode"); }
            set { SetValue<DevExpress.Persistent.Base.ImageEditorMode>("ListViewImageEditorMode", value); }
        }
        [System.ComponentModel.Description("Specifies the editor used to display the current property in Detail Views.")]
        [System.ComponentModel.Category("Behavior")]
        [System.ComponentModel.DefaultValue(DevExpress.Persistent.Base.ImageEditorMode.PictureEdit)]
        public DevExpress.Persistent.Base.ImageEditorMode DetailViewImageEditorMode {
            get { return GetValue<DevExpress.Persistent.Base.ImageEditorMode>("DetailViewImageEditorMode"); }
            set { SetValue<DevExpress.Persistent.Base.ImageEditorMode>("DetailViewImageEditorMode", value); }
        }
        /// <summary>
        /// The three image size properties are plain ints with no registered default.
        /// </summary>
        [System.ComponentModel.Description("Specifies the height of inplace Image Property Editors in List Views, when displaying the property.")]
        [System.ComponentModel.Category("Layout")]
        public int ListViewImageEditorCustomHeight {
            get { return GetValue<int>("ListViewImageEditorCustomHeight"); }
            set { SetValue<int>("ListViewImageEditorCustomHeight", value); }
        }
        [System.ComponentModel.Description("Specifies the fixed height of Image Property Editors in Detail Views when displaying the property.")]
        [System.ComponentModel.Category("Layout")]
        public int DetailViewImageEditorFixedHeight {
            get { return GetValue<int>("DetailViewImageEditorFixedHeight"); }
            set { SetValue<int>("DetailViewImageEditorFixedHeight", value); }
        }
        [System.ComponentModel.Description("Specifies the fixed width of Image Property Editors in Detail Views when displaying the property.")]
        [System.ComponentModel.Category("Layout")]
        public int DetailViewImageEditorFixedWidth {
            get { return GetValue<int>("DetailViewImageEditorFixedWidth"); }
            set { SetValue<int>("DetailViewImageEditorFixedWidth", value); }
        }
        [System.ComponentModel.Description("Specifies the default group interval for the current property.")]
        [System.ComponentModel.Category("Behavior")]
        public DevExpress.ExpressApp.Model.GroupInterval GroupInterval {
            get { return GetValue<DevExpress.ExpressApp.Model.GroupInterval>("GroupInterval"); }
            set { SetValue<DevExpress.ExpressApp.Model.GroupInterval>("GroupInterval", value); }
        }
        /// <summary>
        /// AllowNull is read-only and carries only a Category attribute, with no Description. Its
        /// value is computed by ModelMemberLogic.Get_AllowNull.
        /// </summary>
        [System.ComponentModel.Category("Data")]
        public bool AllowNull {
            get { return GetValue<bool>("AllowNull"); }
        }
        /// <summary>
        /// EditMask and EditMaskType have separate computed defaults, so changing one in the model
        /// does not by itself change the other's default calculation.
        /// </summary>
        [System.ComponentModel.Description("Specifies a mask expression for a Property Editor.")]
        [System.ComponentModel.Category("Format")]
        [System.ComponentModel.Localizable(true)]
        public string EditMask {
            get { return GetValue<string>("EditMask"); }
            set { SetValue<string>("EditMask", value); }
        }
        [System.ComponentModel.Description("Specifies the edit mask type of a value in the current Property Editor.")]
        [System.ComponentModel.Category("Format")]
        public DevExpress.ExpressApp.Editors.EditMaskType EditMaskType {
            get { return GetValue<DevExpress.ExpressApp.Editors.EditMaskType>("EditMaskType"); }
            set { SetValue<DevExpress.ExpressApp.Editors.EditMaskType>("EditMaskType", value); }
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
        /// <summary>
        /// Caption is localizable but has no Category attribute and no registered default.
        /// </summary>
        [System.ComponentModel.Description("Specifies the caption of the current Property Editor.")]
        [System.ComponentModel.Localizable(true)]
        public string Caption {
            get { return GetValue<string>("Caption"); }
            set { SetValue<string>("Caption", value); }
        }
        /// <summary>
        /// RowCount, AllowEdit, LookupProperty and LookupEditorMode each have a computed default
        /// from ModelMemberLogic, so each reports a value even when nothing is stored.
        /// </summary>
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
        /// <summary>
        /// DataSourcePropertyIsNullMode and DataSourcePropertyIsNullCriteria have no registered
        /// defaults. The criteria string is edited through the criteria editor control named in its
        /// Editor attribute.
        /// </summary>
        [System.ComponentModel.Description("Specifies objects displayed in the current Lookup Property Editor, when the IModelMemberViewItem.DataSourceProperty property is null (Nothing in VB).")]
        [System.ComponentModel.Category("Data")]
        public DevExpress.Persistent.Base.DataSourcePropertyIsNullMode DataSourcePropertyIsNullMode {
            get { return GetValue<DevExpress.Persistent.Base.DataSourcePropertyIsNullMode>("DataSourcePropertyIsNullMode"); }
            set { SetValue<DevExpress.Persistent.Base.DataSourcePropertyIsNullMode>("DataSourcePropertyIsNullMode", value); }
        }
        [System.ComponentModel.Description("Specifies the criteria upon which a list of objects is formed in the current lookup Property Editor.")]
        [System.ComponentModel.Category("Data")]
        [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", typeof(System.Drawing.Design.UITypeEditor))]
        public string DataSourcePropertyIsNullCriteria {
            get { return GetValue<string>("DataSourcePropertyIsNullCriteria"); }
            set { SetValue<string>("DataSourcePropertyIsNullCriteria", value); }
        }
        /// <summary>
        /// DataSourceCriteria uses the same criteria editor control, but unlike
        /// DataSourcePropertyIsNullCriteria it has a computed default from
        /// ModelMemberLogic.Get_DataSourceCriteria.
        /// </summary>
        [System.ComponentModel.Description("Specifies filtering criteria for the current Property Editor, if it displays a reference property.")]
        [System.ComponentModel.Category("Data")]
        [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.CriteriaModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", typeof(System.Drawing.Design.UITypeEditor))]
        public string DataSourceCriteria {
            get { return GetValue<string>("DataSourceCriteria"); }
            set { SetValue<string>("DataSourceCriteria", value); }
        }
        /// <summary>
        /// CaptionForTrue and CaptionForFalse are localizable and have computed defaults, while the
        /// ImageForTrue and ImageForFalse names below have none.
        /// </summary>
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
        /// <summary>
        /// The image gallery editor is named by an assembly-qualified string, so the image name is
        /// stored only as text and is not checked when it is set here.
        /// </summary>
        [System.ComponentModel.Description("Specifies the name of the image that is displayed for the property’s True value.")]
        [System.ComponentModel.Category("Appearance")]
        [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", typeof(System.Drawing.Design.UITypeEditor))]
        public string ImageForTrue {
            get { return GetValue<string>("ImageForTrue"); }
            set { SetValue<string>("ImageForTrue", value); }
        }
        [System.ComponentModel.Description("Specifies the name of the image that is displayed for the property’s False value.")]
        [System.ComponentModel.Category("Appearance")]
        [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", typeof(System.Drawing.Design.UITypeEditor))]
        public string ImageForFalse {
            get { return GetValue<string>("ImageForFalse"); }
            set { SetValue<string>("ImageForFalse", value); }
        }
        /// <summary>
        /// DefaultValue(ImageSizeMode.Zoom) matches the constant default registered in
        /// InitializeNodeInfo.
        /// </summary>
        [System.ComponentModel.Description("Specifies how the current Property Editor must resize images.")]
        [System.ComponentModel.Category("Behavior")]
        [System.ComponentModel.DefaultValue(DevExpress.Persistent.Base.ImageSizeMode.Zoom)]
        public DevExpress.Persistent.Base.ImageSizeMode ImageSizeMode {
            get { return GetValue<DevExpress.Persistent.Base.ImageSizeMode>("ImageSizeMode"); }
            set { SetValue<DevExpress.Persistent.Base.ImageSizeMode>("ImageSizeMode", value); }
        }
        /// <summary>
        /// PredefinedValues is stored as one localizable string with no default, so any splitting
        /// into separate values happens where it is read.
        /// </summary>
        [System.ComponentModel.Description("Specifies predefined values for the current Property Editor, separated by semicolons.")]
        [System.ComponentModel.Localizable(true)]
        [System.ComponentModel.Category("Data")]
        public string PredefinedValues {
            get { return GetValue<string>("PredefinedValues"); }
            set { SetValue<string>("PredefinedValues", value); }
        }
        [System.ComponentModel.Description("Specifies the mode of the current Lookup Property Editor.")]
        [System.ComponentModel.Category("Behavior")]
        public DevExpress.Persistent.Base.LookupEditorMode LookupEditorMode {
            get { return GetValue<DevExpress.Persistent.Base.LookupEditorMode>("LookupEditorMode"); }
            set { SetValue<DevExpress.Persistent.Base.LookupEditorMode>("LookupEditorMode", value); }
        }
        /// <summary>
        /// ImmediatePostData has a default computed by ModelMemberLogic.Get_ImmediatePostData.
        /// </summary>
        [System.ComponentModel.Description("Specifies whether the property editor’s control value should be passed to the property of a bound object as soon as possible when the value is changed by user. For instance, it allows you to enforce updating other displayed values that are calculated based on the current property.")]
        [System.ComponentModel.Category("Behavior")]
        public bool ImmediatePostData {
            get { return GetValue<bool>("ImmediatePostData"); }
            set { SetValue<bool>("ImmediatePostData", value); }
        }
        /// <summary>
        /// PropertyEditorTypes has no attributes and no setter. It is the list that the
        /// registration of PropertyEditorType points to.
        /// </summary>
        public System.Collections.Generic.IEnumerable<Type> PropertyEditorTypes {
            get { return GetValue<System.Collections.Generic.IEnumerable<Type>>("PropertyEditorTypes"); }
        }
        /// <summary>
        /// RefreshProperties.All makes the grid refresh all properties after the editor type
        /// changes. The TypeConverter string must match the one passed to AddValueInfo for
        /// PropertyEditorType.
        /// </summary>
        [System.ComponentModel.Description("Specifies the Property Editor that is used for the current property in a UI.")]
        [System.ComponentModel.TypeConverter("DevExpress.ExpressApp.Model.Core.StringToTypeConverterBase, DevExpress.ExpressApp.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        [System.ComponentModel.Category("Appearance")]
        [System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.All)]
        public System.Type PropertyEditorType {
            get { return GetValue<System.Type>("PropertyEditorType"); }
            set { SetValue<System.Type>("PropertyEditorType", value); }
        }
        /// <summary>
        /// AllowClear has a computed default from ModelMemberLogic.Get_AllowClear.
        /// </summary>
        [System.ComponentModel.Category("Behavior")]
        [System.ComponentModel.Description("Specifies whether or not a user can clear a value in the lookup editor.")]
        public bool AllowClear {
            get { return GetValue<bool>("AllowClear"); }
            set { SetValue<bool>("AllowClear", value); }
        }
        /// <summary>
        /// NullText is localizable and gets its default from ModelMemberLogic.Get_NullText.
        /// </summary>
        [System.ComponentModel.Description("Specifies the text that a Property Editor displays when its value is null or String.Empty. WinForms Property Editors also show this text if their value is DBNull.Value")]
        [System.ComponentModel.Category("Misc")]
        [System.ComponentModel.Localizable(true)]
        public string NullText {
            get { return GetValue<string>("NullText"); }
            set { SetValue<string>("NullText", value); }
        }
        /// <summary>
        /// The MultilineStringEditor lets the grid edit multi-line tooltip text. DefaultValue("")
        /// matches the string.Empty constant registered for ToolTip.
        /// </summary>
        [System.ComponentModel.Editor("System.ComponentModel.Design.MultilineStringEditor, System.Windows.Forms.Design.Editors, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089", typeof(System.Drawing.Design.UITypeEditor))]
        [System.ComponentModel.Description("Specifies the tooltip text.")]
        [System.ComponentModel.Localizable(true)]
        [System.ComponentModel.DefaultValue("")]
        public string ToolTip {
            get { return GetValue<string>("ToolTip"); }
            set { SetValue<string>("ToolTip", value); }
        }
    }
}
