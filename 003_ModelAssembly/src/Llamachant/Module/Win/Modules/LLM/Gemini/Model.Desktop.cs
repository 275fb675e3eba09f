/*
 * Defines a model node for a detail view that answers the view interfaces it declares by keeping
 * each setting under a string key in the base ModelNode and computing a default when nothing is
 * stored. InitializeNodeInfo registers every value and child node on a ModelNodeInfo. For most
 * values it attaches a calculator delegate: a public static method that casts the node to
 * ModelDetailView and calls a private instance method of the same name. Those instance methods
 * read the bound class or the application's options and layout options, or hand the node to
 * separate logic classes. The typed properties read and write through GetValue and SetValue with
 * the same keys, and child nodes are fetched through the indexer.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp.Win.SystemModule;
using DevExpress.Utils;
using DevExpress.XtraLayout;
using ModelAssembly.Module.Win.ModelElements;
namespace Llamachant.Module.Win.Modules.LLM.Gemini
{
    /// <summary>
    /// One node implements all of these interfaces, so the detail view, object view, layout
    /// options, printing, focus, async, variants, hidden actions, HTML formatting and validation
    /// layout members declared on them are met by the properties below. Those properties share a
    /// single per-key store.
    /// </summary>
    public class ModelDetailView : ModelNode, DevExpress.ExpressApp.Model.IModelDetailView, DevExpress.ExpressApp.Model.IModelObjectView, DevExpress.ExpressApp.Model.IModelView, DevExpress.ExpressApp.Model.IModelNode, DevExpress.ExpressApp.Model.IModelCompositeView, DevExpress.ExpressApp.Model.IModelLayoutManagerOptions, DevExpress.ExpressApp.Win.SystemModule.IModelOptionsPrintingSettings, DevExpress.ExpressApp.SystemModule.IModelDetailViewDefaultFocusedItem, DevExpress.ExpressApp.Win.SystemModule.IModelWinLayoutManagerDetailViewOptions, DevExpress.ExpressApp.Win.SystemModule.IModelWinLayoutManagerOptions, DevExpress.ExpressApp.Model.IModelAsync, DevExpress.ExpressApp.ViewVariantsModule.IModelViewVariants, DevExpress.ExpressApp.SystemModule.IModelViewHiddenActions, DevExpress.ExpressApp.Win.SystemModule.IModelViewEnableHtmlFormatting, DevExpress.ExpressApp.Validation.IModelLayoutManagerOptionsValidation
    {
        /// <summary>
        /// Path of the application-wide layout options node. Every calculator here that reads
        /// GetApplicationLayoutOptions is registered with this path, and that method walks
        /// Application, Options and LayoutManagerOptions, so the string and the property chain name
        /// the same node.
        /// </summary>
        private const string LayoutManagerOptionsPath = "Application.Options.LayoutManagerOptions";

        /// <summary>
        /// Factory with the node-info and id signature that only forwards both to the constructor,
        /// so any setup a new node needs belongs in the constructor or in InitializeNodeInfo.
        /// </summary>
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId)
        {
            return new ModelDetailView(nodeInfo, nodeId);
        }

        /// <summary>
        /// Registers this node's schema: value names with their types, their default sources and
        /// the child nodes. The properties below look values up by the same string literals, and
        /// the two are linked only by that string, so renaming one side means renaming the other.
        /// </summary>
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo)
        {
            // The third argument is true only for the four string values whose properties carry
            // Localizable(true): ObjectCaptionFormat, Caption, CaptionColon and RequiredFieldMark.
            nodeInfo.AddValueInfo("ObjectCaptionFormat", typeof(string), true, false, "", "");
            // The default is read from the bound class, and the calculator is registered together
            // with the name ModelClass, which is the value that calculator reads.
            nodeInfo.AddDefaultValue("ObjectCaptionFormat", new ModelValueDefaultCalculator(GetObjectCaptionFormatDefaultValue), "ModelClass");

            // FreezeLayout is registered without any default source, unlike most values in this
            // method.
            nodeInfo.AddValueInfo("FreezeLayout", typeof(bool), false, false, "", "");

            // ModelClass is typed as IModelClass and registered with the path Application.BOModel,
            // where the other values pass an empty string.
            nodeInfo.AddValueInfo("ModelClass", typeof(IModelClass), false, false, "Application.BOModel", "");
            // Maps the ModelClass value to the XML name ClassName.
            nodeInfo.AddXmlName("ModelClass", "ClassName");
            // ModelClass has no calculator delegate of its own. Its default comes only from
            // ModelValuePersistentPathCalculator.
            nodeInfo.AddDefaultValue("ModelClass", new ModelValuePersistentPathCalculator());

            nodeInfo.AddValueInfo("Caption", typeof(string), true, false, "", "");
            // The cast to string makes the null path pick the overload that takes a path string;
            // C# needs the cast to choose between overloads when the argument is a bare null. The
            // same cast appears on the other null-path registrations below.
            nodeInfo.AddDefaultValue("Caption", new ModelValueDefaultCalculator(GetCaptionDefaultValue), (string)null);

            nodeInfo.AddValueInfo("AllowEdit", typeof(bool), false, false, "", "");
            // AllowEdit's default is computed by ModelDetailViewLogic, while AllowDelete and
            // AllowNew below get a constant.
            nodeInfo.AddDefaultValue("AllowEdit", new ModelValueDefaultCalculator(GetAllowEditDefaultValue), (string)null);

            nodeInfo.AddValueInfo("AllowDelete", typeof(bool), false, false, "", "");
            // AllowDelete and AllowNew get the constant true instead of a calculator, matching the
            // DefaultValue(true) attributes on their properties.
            nodeInfo.AddDefaultValue("AllowDelete", true);

            nodeInfo.AddValueInfo("AllowNew", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("AllowNew", true);

            nodeInfo.AddValueInfo("ImageName", typeof(string), false, false, "", "");
            // ImageName, like ObjectCaptionFormat, is registered with ModelClass because its
            // calculator reads the bound class.
            nodeInfo.AddDefaultValue("ImageName", new ModelValueDefaultCalculator(GetImageNameDefaultValue), "ModelClass");

            // AsObjectView is the only value registered with true as the fourth argument, and its
            // property exposes a getter only.
            nodeInfo.AddValueInfo("AsObjectView", typeof(IModelObjectView), false, true, "", "");
            nodeInfo.AddDefaultValue("AsObjectView", new ModelValueDefaultCalculator(GetAsObjectViewDefaultValue), (string)null);

            nodeInfo.AddValueInfo("CustomizationFormEnabled", typeof(bool), false, false, "", "");
            // Registered with the path Application.Options because the calculator reads
            // CustomizationFormEnabled from that node.
            nodeInfo.AddDefaultValue("CustomizationFormEnabled", new ModelValueDefaultCalculator(GetCustomizationFormEnabledDefaultValue), "Application.Options");

            // Items and Layout are child nodes, not values. The concrete node types are given with
            // IModelCompositeView, and their getters fetch them through the indexer by these
            // names.
            nodeInfo.AddChildInfo("Items", typeof(ModelViewItems), typeof(IModelCompositeView), true);
            nodeInfo.AddChildInfo("Layout", typeof(ModelViewLayout), typeof(IModelCompositeView), true);

            nodeInfo.AddValueInfo("CaptionColon", typeof(string), true, false, "", "");
            // This value and the caption and group options after it take their defaults from
            // GetApplicationLayoutOptions, each registered with the same LayoutManagerOptionsPath.
            nodeInfo.AddDefaultValue("CaptionColon", new ModelValueDefaultCalculator(GetCaptionColonDefaultValue), LayoutManagerOptionsPath);

            nodeInfo.AddValueInfo("EnableCaptionColon", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("EnableCaptionColon", new ModelValueDefaultCalculator(GetEnableCaptionColonDefaultValue), LayoutManagerOptionsPath);

            // The enum type is written fully qualified, here and in the CaptionLocation property
            // and its calculator.
            nodeInfo.AddValueInfo("CaptionLocation", typeof(DevExpress.Persistent.Base.Locations), false, false, "", "");
            nodeInfo.AddDefaultValue("CaptionLocation", new ModelValueDefaultCalculator(GetCaptionLocationDefaultValue), LayoutManagerOptionsPath);

            nodeInfo.AddValueInfo("CaptionHorizontalAlignment", typeof(HorzAlignment), false, false, "", "");
            nodeInfo.AddDefaultValue("CaptionHorizontalAlignment", new ModelValueDefaultCalculator(GetCaptionHorizontalAlignmentDefaultValue), LayoutManagerOptionsPath);

            nodeInfo.AddValueInfo("CaptionVerticalAlignment", typeof(VertAlignment), false, false, "", "");
            nodeInfo.AddDefaultValue("CaptionVerticalAlignment", new ModelValueDefaultCalculator(GetCaptionVerticalAlignmentDefaultValue), LayoutManagerOptionsPath);

            nodeInfo.AddValueInfo("CaptionWordWrap", typeof(WordWrap), false, false, "", "");
            nodeInfo.AddDefaultValue("CaptionWordWrap", new ModelValueDefaultCalculator(GetCaptionWordWrapDefaultValue), LayoutManagerOptionsPath);

            nodeInfo.AddValueInfo("EnableLayoutGroupImages", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("EnableLayoutGroupImages", new ModelValueDefaultCalculator(GetEnableLayoutGroupImagesDefaultValue), LayoutManagerOptionsPath);

            // PrintingSettings is a child node tied to IModelOptionsPrintingSettings. Its getter
            // casts the indexer result to IModelPrintingSettings.
            nodeInfo.AddChildInfo("PrintingSettings", typeof(ModelPrintingSettings), typeof(IModelOptionsPrintingSettings), true);

            // DefaultFocusedItem references a view item and is registered with the path Items, the
            // child node registered above.
            nodeInfo.AddValueInfo("DefaultFocusedItem", typeof(IModelViewItem), false, false, "Items", "");
            // The calculator is wrapped inside a ModelValuePersistentPathCalculator, the same kind
            // that alone supplies ModelClass's default.
            nodeInfo.AddDefaultValue("DefaultFocusedItem", new ModelValuePersistentPathCalculator(new ModelValueDefaultCalculator(GetDefaultFocusedItemDefaultValue)));

            nodeInfo.AddValueInfo("ItemToItemVerticalDistance", typeof(int), false, false, "", "");
            // The seven distance values and the two text-align modes are all registered with a
            // null path. Their calculators delegate to WinLayoutManagerDetailViewOptionsLogic and
            // do not read LayoutManagerOptionsPath in this class.
            nodeInfo.AddDefaultValue("ItemToItemVerticalDistance", new ModelValueDefaultCalculator(GetItemToItemVerticalDistanceDefaultValue), (string)null);

            nodeInfo.AddValueInfo("ItemToItemHorizontalDistance", typeof(int), false, false, "", "");
            nodeInfo.AddDefaultValue("ItemToItemHorizontalDistance", new ModelValueDefaultCalculator(GetItemToItemHorizontalDistanceDefaultValue), (string)null);

            nodeInfo.AddValueInfo("ItemToBorderVerticalDistance", typeof(int), false, false, "", "");
            nodeInfo.AddDefaultValue("ItemToBorderVerticalDistance", new ModelValueDefaultCalculator(GetItemToBorderVerticalDistanceDefaultValue), (string)null);

            nodeInfo.AddValueInfo("ItemToBorderHorizontalDistance", typeof(int), false, false, "", "");
            nodeInfo.AddDefaultValue("ItemToBorderHorizontalDistance", new ModelValueDefaultCalculator(GetItemToBorderHorizontalDistanceDefaultValue), (string)null);

            nodeInfo.AddValueInfo("InvisibleGroupVerticalDistance", typeof(int), false, false, "", "");
            nodeInfo.AddDefaultValue("InvisibleGroupVerticalDistance", new ModelValueDefaultCalculator(GetInvisibleGroupVerticalDistanceDefaultValue), (string)null);

            nodeInfo.AddValueInfo("ItemToTabBorderDistance", typeof(int), false, false, "", "");
            nodeInfo.AddDefaultValue("ItemToTabBorderDistance", new ModelValueDefaultCalculator(GetItemToTabBorderDistanceDefaultValue), (string)null);

            nodeInfo.AddValueInfo("TextToControlDistance", typeof(int), false, false, "", "");
            nodeInfo.AddDefaultValue("TextToControlDistance", new ModelValueDefaultCalculator(GetTextToControlDistanceDefaultValue), (string)null);

            nodeInfo.AddValueInfo("TextAlignModeItem", typeof(TextAlignModeItem), false, false, "", "");
            nodeInfo.AddDefaultValue("TextAlignModeItem", new ModelValueDefaultCalculator(GetTextAlignModeItemDefaultValue), (string)null);

            nodeInfo.AddValueInfo("TextAlignModeGroup", typeof(TextAlignModeGroup), false, false, "", "");
            nodeInfo.AddDefaultValue("TextAlignModeGroup", new ModelValueDefaultCalculator(GetTextAlignModeGroupDefaultValue), (string)null);

            nodeInfo.AddValueInfo("GroupStyle", typeof(GroupStyle), false, false, "", "");
            // GroupStyle shares the layout options path, but its calculator reads it through the
            // Win-specific options interface.
            nodeInfo.AddDefaultValue("GroupStyle", new ModelValueDefaultCalculator(GetGroupStyleDefaultValue), LayoutManagerOptionsPath);

            nodeInfo.AddValueInfo("UseAsyncLoading", typeof(bool), false, false, "", "");
            // UseAsyncLoading has a null path, and ModelViewWinLogic computes its default from
            // this node.
            nodeInfo.AddDefaultValue("UseAsyncLoading", new ModelValueDefaultCalculator(GetUseAsyncLoadingDefaultValue), (string)null);

            // Variants and HiddenActions are child nodes tied to their module interfaces. The
            // property getters cast the indexer results to IModelVariants and IModelHiddenActions.
            nodeInfo.AddChildInfo("Variants", typeof(ModelVariants), typeof(DevExpress.ExpressApp.ViewVariantsModule.IModelViewVariants), true);
            nodeInfo.AddChildInfo("HiddenActions", typeof(ModelHiddenActions), typeof(DevExpress.ExpressApp.SystemModule.IModelViewHiddenActions), true);

            nodeInfo.AddValueInfo("EnableHtmlFormatting", typeof(ViewEnableHtmlFormattingMode), false, false, "", "");
            // A fixed default of the enum's zero value. The cast to object selects the overload
            // that takes a plain value and boxes the enum.
            nodeInfo.AddDefaultValue("EnableHtmlFormatting", (object)default(ViewEnableHtmlFormattingMode));

            nodeInfo.AddValueInfo("RequiredFieldMark", typeof(string), true, false, "", "");
            // RequiredFieldMark is registered with the layout options path because its calculator
            // reads the validation options from that node.
            nodeInfo.AddDefaultValue("RequiredFieldMark", new ModelValueDefaultCalculator(GetRequiredFieldMarkDefaultValue), LayoutManagerOptionsPath);
        }

        /// <summary>
        /// Calculator entry point. The delegate receives the base ModelNode, so the cast recovers
        /// this type, and a node of any other type throws InvalidCastException. Every public static
        /// Get…DefaultValue below has this same shape.
        /// </summary>
        public static object GetObjectCaptionFormatDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetObjectCaptionFormatDefaultValue();
        }

        private object GetObjectCaptionFormatDefaultValue()
        {
            // Null when no class is bound. Otherwise it is the class's own ObjectCaptionFormat, so
            // a view with nothing stored follows its class.
            return ModelClass?.ObjectCaptionFormat;
        }

        public static object GetCaptionDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetCaptionDefaultValue();
        }

        private object GetCaptionDefaultValue()
        {
            // The caption default comes from ModelObjectViewLogic with this node passed whole.
            return ModelObjectViewLogic.Get_Caption(this);
        }

        public static object GetAllowEditDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetAllowEditDefaultValue();
        }

        private object GetAllowEditDefaultValue()
        {
            // The AllowEdit default is decided by ModelDetailViewLogic for this node.
            return ModelDetailViewLogic.Get_AllowEdit(this);
        }

        public static object GetImageNameDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetImageNameDefaultValue();
        }

        private object GetImageNameDefaultValue()
        {
            // The class's DefaultDetailViewImage, or null when ModelClass is unset.
            return ModelClass?.DefaultDetailViewImage;
        }

        public static object GetAsObjectViewDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetAsObjectViewDefaultValue();
        }

        private object GetAsObjectViewDefaultValue()
        {
            // The object-view reference is produced by ModelViewDomainLogic from this node;
            // AsObjectView has no stored value to fall back on.
            return ModelViewDomainLogic.Get_AsObjectView(this);
        }

        public static object GetCustomizationFormEnabledDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetCustomizationFormEnabledDefaultValue();
        }

        private object GetCustomizationFormEnabledDefaultValue()
        {
            // Example: with Application null, the chain yields null and ?? gives false. With
            // Options.CustomizationFormEnabled true, it gives true. The DefaultValue(true)
            // attribute on the property is designer metadata and does not change what this
            // returns.
            return Application?.Options?.CustomizationFormEnabled ?? false;
        }

        /// <summary>
        /// Shared lookup for the application-wide layout options that returns null as soon as
        /// Application or Options is missing. Each caller below decides what that null becomes.
        /// </summary>
        private IModelLayoutManagerOptions GetApplicationLayoutOptions()
        {
            return Application?.Options?.LayoutManagerOptions;
        }

        public static object GetCaptionColonDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetCaptionColonDefaultValue();
        }

        private object GetCaptionColonDefaultValue()
        {
            // Unlike the bool and enum calculators, this one has no fallback, so a missing options
            // node gives a null default here.
            return GetApplicationLayoutOptions()?.CaptionColon;
        }

        public static object GetEnableCaptionColonDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetEnableCaptionColonDefaultValue();
        }

        private object GetEnableCaptionColonDefaultValue()
        {
            // The ?. on a bool member yields a nullable bool, and ?? collapses it to false when
            // the options node is missing.
            return GetApplicationLayoutOptions()?.EnableCaptionColon ?? false;
        }

        public static object GetCaptionLocationDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetCaptionLocationDefaultValue();
        }

        private object GetCaptionLocationDefaultValue()
        {
            // Falls back to the zero value of Locations when there is no options node.
            return GetApplicationLayoutOptions()?.CaptionLocation ?? default(DevExpress.Persistent.Base.Locations);
        }

        public static object GetCaptionHorizontalAlignmentDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetCaptionHorizontalAlignmentDefaultValue();
        }

        private object GetCaptionHorizontalAlignmentDefaultValue()
        {
            // Example: options with CaptionHorizontalAlignment set to Near give Near; without an
            // options node the result is HorzAlignment.Default.
            return GetApplicationLayoutOptions()?.CaptionHorizontalAlignment ?? HorzAlignment.Default;
        }

        public static object GetCaptionVerticalAlignmentDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetCaptionVerticalAlignmentDefaultValue();
        }

        private object GetCaptionVerticalAlignmentDefaultValue()
        {
            // Same pattern as the horizontal case, falling back to VertAlignment.Default.
            return GetApplicationLayoutOptions()?.CaptionVerticalAlignment ?? VertAlignment.Default;
        }

        public static object GetCaptionWordWrapDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetCaptionWordWrapDefaultValue();
        }

        private object GetCaptionWordWrapDefaultValue()
        {
            // Falls back to WordWrap.Default when the options node is missing.
            return GetApplicationLayoutOptions()?.CaptionWordWrap ?? WordWrap.Default;
        }

        public static object GetEnableLayoutGroupImagesDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetEnableLayoutGroupImagesDefaultValue();
        }

        private object GetEnableLayoutGroupImagesDefaultValue()
        {
            // False when the options node is missing, even though the property's attribute says
            // true.
            return GetApplicationLayoutOptions()?.EnableLayoutGroupImages ?? false;
        }

        public static object GetDefaultFocusedItemDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetDefaultFocusedItemDefaultValue();
        }

        private object GetDefaultFocusedItemDefaultValue()
        {
            // ModelDetailViewDefaultFocusedItemLogic picks the item. As registered, this
            // calculator runs inside a ModelValuePersistentPathCalculator.
            return DevExpress.ExpressApp.SystemModule.ModelDetailViewDefaultFocusedItemLogic.Get_DefaultFocusedItem(this);
        }

        public static object GetItemToItemVerticalDistanceDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetItemToItemVerticalDistanceDefaultValue();
        }

        private object GetItemToItemVerticalDistanceDefaultValue()
        {
            // The value comes from WinLayoutManagerDetailViewOptionsLogic given this whole node.
            // The eight calculators after this one follow the same delegation, each to its own
            // Get_ method.
            return WinLayoutManagerDetailViewOptionsLogic.Get_ItemToItemVerticalDistance(this);
        }

        public static object GetItemToItemHorizontalDistanceDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetItemToItemHorizontalDistanceDefaultValue();
        }

        private object GetItemToItemHorizontalDistanceDefaultValue()
        {
            // Horizontal counterpart of the item-to-item distance, delegated the same way.
            return WinLayoutManagerDetailViewOptionsLogic.Get_ItemToItemHorizontalDistance(this);
        }

        public static object GetItemToBorderVerticalDistanceDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetItemToBorderVerticalDistanceDefaultValue();
        }

        private object GetItemToBorderVerticalDistanceDefaultValue()
        {
            // Delegates the vertical border indent to the Win layout logic.
            return WinLayoutManagerDetailViewOptionsLogic.Get_ItemToBorderVerticalDistance(this);
        }

        public static object GetItemToBorderHorizontalDistanceDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetItemToBorderHorizontalDistanceDefaultValue();
        }

        private object GetItemToBorderHorizontalDistanceDefaultValue()
        {
            // Delegates the horizontal border indent to the Win layout logic.
            return WinLayoutManagerDetailViewOptionsLogic.Get_ItemToBorderHorizontalDistance(this);
        }

        public static object GetInvisibleGroupVerticalDistanceDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetInvisibleGroupVerticalDistanceDefaultValue();
        }

        private object GetInvisibleGroupVerticalDistanceDefaultValue()
        {
            // Delegates the spacing for layout groups with hidden text.
            return WinLayoutManagerDetailViewOptionsLogic.Get_InvisibleGroupVerticalDistance(this);
        }

        public static object GetItemToTabBorderDistanceDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetItemToTabBorderDistanceDefaultValue();
        }

        private object GetItemToTabBorderDistanceDefaultValue()
        {
            // Delegates the indent between tab edges and their items.
            return WinLayoutManagerDetailViewOptionsLogic.Get_ItemToTabBorderDistance(this);
        }

        public static object GetTextToControlDistanceDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetTextToControlDistanceDefaultValue();
        }

        private object GetTextToControlDistanceDefaultValue()
        {
            // Delegates the gap between an item's text region and its control.
            return WinLayoutManagerDetailViewOptionsLogic.Get_TextToControlDistance(this);
        }

        public static object GetTextAlignModeItemDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetTextAlignModeItemDefaultValue();
        }

        private object GetTextAlignModeItemDefaultValue()
        {
            // The item text-align mode is also computed by the Win layout logic rather than read
            // from the options path.
            return WinLayoutManagerDetailViewOptionsLogic.Get_TextAlignModeItem(this);
        }

        public static object GetTextAlignModeGroupDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetTextAlignModeGroupDefaultValue();
        }

        private object GetTextAlignModeGroupDefaultValue()
        {
            // The group text-align mode is delegated the same way as the item mode.
            return WinLayoutManagerDetailViewOptionsLogic.Get_TextAlignModeGroup(this);
        }

        public static object GetGroupStyleDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetGroupStyleDefaultValue();
        }

        private object GetGroupStyleDefaultValue()
        {
            // GroupStyle is read through IModelWinLayoutManagerOptions, so the layout options node
            // is cast with as. If the node is missing or does not implement that interface, the
            // result is null and the enum's zero value is used.
            IModelWinLayoutManagerOptions winLayoutOptions = GetApplicationLayoutOptions() as IModelWinLayoutManagerOptions;
            return winLayoutOptions?.GroupStyle ?? default(DevExpress.Utils.GroupStyle);
        }

        public static object GetUseAsyncLoadingDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetUseAsyncLoadingDefaultValue();
        }

        private object GetUseAsyncLoadingDefaultValue()
        {
            // ModelViewWinLogic decides the async-loading default for this node.
            return ModelViewWinLogic.Get_UseAsyncLoading(this);
        }

        public static object GetRequiredFieldMarkDefaultValue(ModelNode node)
        {
            return ((ModelDetailView)node).GetRequiredFieldMarkDefaultValue();
        }

        private object GetRequiredFieldMarkDefaultValue()
        {
            // The as cast gives null when the options node does not implement the validation
            // interface. The result is then null, not the empty string named in the property's
            // DefaultValue attribute.
            DevExpress.ExpressApp.Validation.IModelLayoutManagerOptionsValidation validationOptions = GetApplicationLayoutOptions() as DevExpress.ExpressApp.Validation.IModelLayoutManagerOptionsValidation;
            return validationOptions?.RequiredFieldMark;
        }

        /// <summary>
        /// Only forwards to the base node. Values and children come from the node info set up in
        /// InitializeNodeInfo.
        /// </summary>
        public ModelDetailView(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId)
        {
        }

        // Summary:
        //     Specifies the format of the current Detail View's caption.
        [Category("Format")]
        [Description("Specifies the format of the current Detail View’s caption.")]
        [Localizable(true)]
        public string ObjectCaptionFormat
        {
            // Returns the stored value or, when none is stored, whatever the registered calculator
            // produces from ModelClass.
            get { return GetValue<string>("ObjectCaptionFormat"); }
            set { SetValue<string>("ObjectCaptionFormat", value); }
        }

        // Summary:
        //     Specifies whether the automatic update of the Detail View layout is disabled.
        [Category("Behavior")]
        [Description("Specifies whether the automatic update of the Detail View layout is disabled.")]
        public bool FreezeLayout
        {
            get { return GetValue<bool>("FreezeLayout"); }
            // Assignment goes through ModelDetailViewLogic.Set_FreezeLayout instead of SetValue,
            // so any work done on assignment lives there. The getter still reads the FreezeLayout
            // key directly.
            set { ModelDetailViewLogic.Set_FreezeLayout(this, value); }
        }

        // Summary:
        //     Specifies the type of object(s) displayed in the current View.
        [Category("Data")]
        [Description("Specifies the type of object(s) displayed in the current View.")]
        [RefreshProperties(RefreshProperties.All)]
        public IModelClass ModelClass
        {
            // RefreshProperties.All asks property grids to refresh every property after a change.
            // ObjectCaptionFormat, ImageName and ObjectTypeInfo all derive from this value.
            get { return GetValue<IModelClass>("ModelClass"); }
            set { SetValue<IModelClass>("ModelClass", value); }
        }
        /// <summary>
        /// Explicit interface member that yields null when no class is bound, instead of throwing.
        /// </summary>
        DevExpress.ExpressApp.DC.ITypeInfo IModelView.ObjectTypeInfo => ModelClass?.TypeInfo;

        // Summary:
        //     Specifies the caption of the current View.
        [Description("Specifies the caption of the current View.")]
        [Localizable(true)]
        public string Caption
        {
            get { return GetValue<string>("Caption"); }
            // A stored caption replaces the default computed by ModelObjectViewLogic.
            set { SetValue<string>("Caption", value); }
        }

        // Summary:
        //     Specifies whether objects displayed in the current View can be edited when
        //     the View is Object View.
        [Category("Behavior")]
        [Description("Specifies whether objects displayed in the current View can be edited when the View is Object View.")]
        public bool AllowEdit
        {
            get { return GetValue<bool>("AllowEdit"); }
            // A stored value overrides the default computed by ModelDetailViewLogic.
            set { SetValue<bool>("AllowEdit", value); }
        }

        // Summary:
        //     Specifies whether objects displayed in the current View can be deleted when
        //     the View is Object View.
        [Category("Behavior")]
        [Description("Specifies whether objects displayed in the current View can be deleted when the View is Object View.")]
        [DefaultValue(true)]
        public bool AllowDelete
        {
            get { return GetValue<bool>("AllowDelete"); }
            // When nothing is stored, this reads the constant true registered in
            // InitializeNodeInfo.
            set { SetValue<bool>("AllowDelete", value); }
        }

        // Summary:
        //     Specifies whether new objects can be created in the current View when the View
        //     is Object View.
        [Category("Behavior")]
        [Description("Specifies whether new objects can be created in the current View when the View is Object View.")]
        [DefaultValue(true)]
        public bool AllowNew
        {
            get { return GetValue<bool>("AllowNew"); }
            // Backed by the constant default true, like AllowDelete.
            set { SetValue<bool>("AllowNew", value); }
        }

        // Summary:
        //     Specifies the name of the image that is displayed for the current View.
        [Category("Appearance")]
        [Description("Specifies the name of the image that is displayed for the current View.")]
        [Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public string ImageName
        {
            // The Editor attribute names the image-gallery editor and its base type by
            // assembly-qualified strings, which are resolved at design time. The value itself is a
            // plain string, defaulting to the class's detail-view image.
            get { return GetValue<string>("ImageName"); }
            set { SetValue<string>("ImageName", value); }
        }

        // Summary:
        //     A reference to an IModelObjectView object to manage object-level options.
        public IModelObjectView AsObjectView
        {
            // Read-only: the value always comes from the calculator unless the base store holds
            // one.
            get { return GetValue<IModelObjectView>("AsObjectView"); }
        }

        // Summary:
        //     Specifies whether it is possible to use the Layout Customization form to customize
        //     the current View layout at runtime. This option works if the IModelOptions.CustomizationFormEnabled
        //     option is enabled.
        [Category("Layout")]
        [Description("")]
        [DefaultValue(true)]
        public bool CustomizationFormEnabled
        {
            get { return GetValue<bool>("CustomizationFormEnabled"); }
            // The value read here, when unset, comes from Application.Options with false as the
            // fallback.
            set { SetValue<bool>("CustomizationFormEnabled", value); }
        }

        // Summary:
        //     Provides access to the Items node.
        [Description("Provides access to the Items node.")]
        public IModelViewItems Items
        {
            // Child node fetched by name. The cast relies on the child registered as Items
            // implementing IModelViewItems.
            get { return (IModelViewItems)this["Items"]; }
        }

        // Summary:
        //     Provides access to the Layout node.
        [Description("Provides access to the Layout node.")]
        public IModelViewLayout Layout
        {
            // Layout child node fetched by name like Items.
            get { return (IModelViewLayout)this["Layout"]; }
        }

        // DevExpress.ExpressApp.Model.IModelLayoutManagerOptions
        // Summary:
        //     Specifies a string used to separate layout items and their captions.
        [Category("Layout")]
        [DefaultValue(":")]
        [Description("Specifies a string used to separate layout items and their captions.")]
        [Localizable(true)]
        public string CaptionColon
        {
            // When nothing is stored, this returns the application-wide CaptionColon, or null
            // without an options node.
            get { return GetValue<string>("CaptionColon"); }
            set { SetValue<string>("CaptionColon", value); }
        }

        // Summary:
        //     Specifies whether a colon is used in captions displayed for View Items.
        [Category("Layout")]
        [DefaultValue(true)]
        [Description("Specifies whether a colon is used in captions displayed for View Items.")]
        public bool EnableCaptionColon
        {
            get { return GetValue<bool>("EnableCaptionColon"); }
            // Unset values follow the application's EnableCaptionColon, else false.
            set { SetValue<bool>("EnableCaptionColon", value); }
        }

        // Summary:
        //     Specifies the default layout group and item caption location.
        [Category("Layout")]
        [DefaultValue(default(DevExpress.Persistent.Base.Locations))]
        [Description("Specifies the default layout group and item caption location.")]
        public DevExpress.Persistent.Base.Locations CaptionLocation
        {
            get { return GetValue<DevExpress.Persistent.Base.Locations>("CaptionLocation"); }
            // Unset values follow the application's CaptionLocation, else the enum's zero value.
            set { SetValue<DevExpress.Persistent.Base.Locations>("CaptionLocation", value); }
        }

        // Summary:
        //     Specifies the default horizontal alignment of the layout group and item captions.
        [Category("Layout")]
        [DefaultValue(HorzAlignment.Default)]
        [Description("Specifies the default horizontal alignment of the layout group and item captions.")]
        public HorzAlignment CaptionHorizontalAlignment
        {
            get { return GetValue<HorzAlignment>("CaptionHorizontalAlignment"); }
            // Unset values follow the application-wide horizontal alignment, else
            // HorzAlignment.Default.
            set { SetValue<HorzAlignment>("CaptionHorizontalAlignment", value); }
        }

        // Summary:
        //     Specifies the default vertical alignment of layout group and item captions.
        [Category("Layout")]
        [DefaultValue(VertAlignment.Default)]
        [Description("Specifies the default vertical alignment of layout group and item captions.")]
        public VertAlignment CaptionVerticalAlignment
        {
            get { return GetValue<VertAlignment>("CaptionVerticalAlignment"); }
            // Unset values follow the application-wide vertical alignment, else
            // VertAlignment.Default.
            set { SetValue<VertAlignment>("CaptionVerticalAlignment", value); }
        }

        // Summary:
        //     Specifies the default layout group and item captions wrapping mode.
        [Category("Layout")]
        [DefaultValue(WordWrap.Default)]
        [Description("Specifies the default layout group and item captions wrapping mode.")]
        public WordWrap CaptionWordWrap
        {
            get { return GetValue<WordWrap>("CaptionWordWrap"); }
            // Unset values follow the application-wide wrap mode, else WordWrap.Default.
            set { SetValue<WordWrap>("CaptionWordWrap", value); }
        }

        // Summary:
        //     Specifies whether images should be displayed for tabbed layout groups in a Detail
        //     View.
        [Category("Behavior")]
        [DefaultValue(true)]
        [Description("Specifies whether images should be displayed for tabbed layout groups in a Detail View.")]
        public bool EnableLayoutGroupImages
        {
            get { return GetValue<bool>("EnableLayoutGroupImages"); }
            // Unset values follow the application-wide EnableLayoutGroupImages, else false.
            set { SetValue<bool>("EnableLayoutGroupImages", value); }
        }

        // DevExpress.ExpressApp.Win.SystemModule.IModelOptionsPrintingSettings
        [Description("")]
        public IModelPrintingSettings PrintingSettings
        {
            // Child node fetched through the indexer and cast to IModelPrintingSettings.
            get { return (IModelPrintingSettings)this["PrintingSettings"]; }
        }

        // DevExpress.ExpressApp.SystemModule.IModelDetailViewDefaultFocusedItem
        // Summary:
        //     Specifies the Property Editor which will be focused when the current Detail
        //     View is displayed.
        [Category("Behavior")]
        [Description("Specifies the Property Editor which will be focused when the current Detail View is displayed.")]
        public IModelViewItem DefaultFocusedItem
        {
            get { return GetValue<IModelViewItem>("DefaultFocusedItem"); }
            // The stored value is an item reference. When unset, the default comes from the
            // focused-item logic through the persistent path calculator.
            set { SetValue<IModelViewItem>("DefaultFocusedItem", value); }
        }

        // DevExpress.ExpressApp.Win.SystemModule.IModelWinLayoutManagerDetailViewOptions
        // Summary:
        //     Specifies the vertical spacing between adjacent Layout Items.
        [Category("Layout")]
        [DefaultValue(4)]
        [Description("Specifies the vertical spacing between adjacent Layout Items.")]
        public int ItemToItemVerticalDistance
        {
            get { return GetValue<int>("ItemToItemVerticalDistance"); }
            // The setter stores any int, including negative values. No range is checked in this
            // class.
            set { SetValue<int>("ItemToItemVerticalDistance", value); }
        }

        // Summary:
        //     Specifies the horizontal spacing between adjacent Layout Items.
        [Category("Layout")]
        [DefaultValue(10)]
        [Description("Specifies the horizontal spacing between adjacent Layout Items.")]
        public int ItemToItemHorizontalDistance
        {
            get { return GetValue<int>("ItemToItemHorizontalDistance"); }
            // As with the vertical distance, the value is stored unchecked, and an unset value
            // comes from the Win layout logic.
            set { SetValue<int>("ItemToItemHorizontalDistance", value); }
        }

        // Summary:
        //     Specifies the vertical indents between the following layout elements:
        [Category("Layout")]
        [DefaultValue(10)]
        [Description("Specifies the vertical indents between the following layout elements:")]
        public int ItemToBorderVerticalDistance
        {
            get { return GetValue<int>("ItemToBorderVerticalDistance"); }
            // Unset values come from WinLayoutManagerDetailViewOptionsLogic; the DefaultValue
            // attribute is designer metadata only.
            set { SetValue<int>("ItemToBorderVerticalDistance", value); }
        }

        // Summary:
        //     Specifies the horizontal indents between the following layout elements:
        [Category("Layout")]
        [DefaultValue(10)]
        [Description("Specifies the horizontal indents between the following layout elements:")]
        public int ItemToBorderHorizontalDistance
        {
            get { return GetValue<int>("ItemToBorderHorizontalDistance"); }
            // Horizontal border indent, stored and read under its own key.
            set { SetValue<int>("ItemToBorderHorizontalDistance", value); }
        }

        // Summary:
        //     Specifies the vertical spacing that separates a Layout Group with hidden text
        //     from regular Layout Groups.
        [Category("Layout")]
        [DefaultValue(10)]
        [Description("Specifies the vertical spacing that separates a Layout Group with hidden text from regular Layout Groups.")]
        public int InvisibleGroupVerticalDistance
        {
            get { return GetValue<int>("InvisibleGroupVerticalDistance"); }
            // Spacing for groups with hidden text. Unset values are delegated like the other
            // distances.
            set { SetValue<int>("InvisibleGroupVerticalDistance", value); }
        }

        // Summary:
        //     Specifies the indents between a tabbed group's edges and Layout Items contained
        //     in the group's tabbed pages.
        [Category("Layout")]
        [DefaultValue(2)]
        [Description("Specifies the indents between a tabbed group’s edges and Layout Items contained in the group’s tabbed pages.")]
        public int ItemToTabBorderDistance
        {
            get { return GetValue<int>("ItemToTabBorderDistance"); }
            // Tab indent, with no bounds enforced on assignment.
            set { SetValue<int>("ItemToTabBorderDistance", value); }
        }

        // Summary:
        //     Specifies the distance between the text regions of layout items and the corresponding
        //     controls.
        [Category("Layout")]
        [DefaultValue(5)]
        [Description("Specifies the distance between the text regions of layout items and the corresponding controls.")]
        public int TextToControlDistance
        {
            get { return GetValue<int>("TextToControlDistance"); }
            // Text-to-control gap. Unset values come from the Win layout logic.
            set { SetValue<int>("TextToControlDistance", value); }
        }

        // Summary:
        //     Specifies the default alignment settings of layout items' controls.
        [Category("Layout")]
        [DefaultValue(default(TextAlignModeItem))]
        [Description("Specifies the default alignment settings of layout items’ controls.")]
        public TextAlignModeItem TextAlignModeItem
        {
            get { return GetValue<TextAlignModeItem>("TextAlignModeItem"); }
            // Item text-align mode. When unset, it comes from the Win layout logic, not from
            // LayoutManagerOptionsPath.
            set { SetValue<TextAlignModeItem>("TextAlignModeItem", value); }
        }

        // Summary:
        //     Specifies the default alignment settings of the controls displayed in layout
        //     groups.
        [Category("Layout")]
        [DefaultValue(default(TextAlignModeGroup))]
        [Description("Specifies the default alignment settings of the controls displayed in layout groups.")]
        public TextAlignModeGroup TextAlignModeGroup
        {
            get { return GetValue<TextAlignModeGroup>("TextAlignModeGroup"); }
            // Group text-align mode, computed the same way as the item mode when unset.
            set { SetValue<TextAlignModeGroup>("TextAlignModeGroup", value); }
        }

        // Summary:
        //     Specifies the style of layout groups.
        [Category("Layout")]
        [Description("")]
        [DefaultValue(default(DevExpress.Utils.GroupStyle))]
        public DevExpress.Utils.GroupStyle GroupStyle
        {
            get { return GetValue<DevExpress.Utils.GroupStyle>("GroupStyle"); }
            // When unset, this reads the Win-specific options' GroupStyle, or the enum's zero
            // value if those options are unavailable.
            set { SetValue<DevExpress.Utils.GroupStyle>("GroupStyle", value); }
        }

        // DevExpress.ExpressApp.Model.IModelAsync
        // Summary:
        //     Specifies whether an XPO-based WinForms application loads a View's data asynchronously.
        [Category("Behavior")]
        [DefaultValue(false)]
        [Description("Specifies whether an XPO-based WinForms application loads a View’s data asynchronously.")]
        public bool UseAsyncLoading
        {
            get { return GetValue<bool>("UseAsyncLoading"); }
            // Unset values come from ModelViewWinLogic rather than the DefaultValue(false)
            // attribute.
            set { SetValue<bool>("UseAsyncLoading", value); }
        }

        // DevExpress.ExpressApp.ViewVariantsModule.IModelViewVariants
        // Summary:
        //     Provides access to the Variants node.
        [Description("Provides access to the Variants node.")]
        public DevExpress.ExpressApp.ViewVariantsModule.IModelVariants Variants
        {
            // Child node fetched by name and cast to the module's IModelVariants.
            get { return (DevExpress.ExpressApp.ViewVariantsModule.IModelVariants)this["Variants"]; }
        }

        // DevExpress.ExpressApp.SystemModule.IModelViewHiddenActions
        // Summary:
        //     Provides access to the HiddenActions node.
        [Description("Provides access to the HiddenActions node.")]
        public DevExpress.ExpressApp.SystemModule.IModelHiddenActions HiddenActions
        {
            // Child node fetched by name and cast to IModelHiddenActions.
            get { return (DevExpress.ExpressApp.SystemModule.IModelHiddenActions)this["HiddenActions"]; }
        }

        // DevExpress.ExpressApp.Win.SystemModule.IModelViewEnableHtmlFormatting
        // Summary:
        //     Specifies whether the HTML formatting of UI text elements is allowed.
        [Category("Appearance")]
        [DefaultValue(default(ViewEnableHtmlFormattingMode))]
        [Description("Specifies whether the HTML formatting of UI text elements is allowed.")]
        public ViewEnableHtmlFormattingMode EnableHtmlFormatting
        {
            get { return GetValue<ViewEnableHtmlFormattingMode>("EnableHtmlFormatting"); }
            // Unset values read as the enum's zero value, which was registered as a constant
            // default.
            set { SetValue<ViewEnableHtmlFormattingMode>("EnableHtmlFormatting", value); }
        }

        // DevExpress.ExpressApp.Validation.IModelLayoutManagerOptionsValidation
        // Summary:
        //     Specifies a string appended to an editor label when there is a validation rule
        //     demanding that a property should have a value.
        [Category("Layout")]
        [DefaultValue("")]
        [Description("Specifies a string appended to an editor label when there is a validation rule demanding that a property should have a value.")]
        [Localizable(true)]
        public string RequiredFieldMark
        {
            get { return GetValue<string>("RequiredFieldMark"); }
            // Unset values follow the application's validation layout options. They are null when
            // those options are missing or lack the validation interface.
            set { SetValue<string>("RequiredFieldMark", value); }
        }
    }
}
