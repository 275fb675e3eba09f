#pragma warning disable 1591

namespace DevExpress.ExpressApp.Model {
	using System;
	using System.ComponentModel;
	using System.Drawing.Design;
	using DevExpress.ExpressApp.Chart;
	using DevExpress.ExpressApp.ConditionalAppearance;
	using DevExpress.ExpressApp.Model.Core;
	using DevExpress.ExpressApp.PivotChart;
	using DevExpress.ExpressApp.PivotGrid;
	using DevExpress.ExpressApp.Scheduler;
	using DevExpress.ExpressApp.Scheduler.Win;
	using DevExpress.ExpressApp.TreeListEditors.Win;
	using DevExpress.ExpressApp.Utils;
	using DevExpress.ExpressApp.Win.Utils;
	using DevExpress.ExpressApp.Win.PropertyEditors;
	using DevExpress.ExpressApp.Editors;
	using DevExpress.ExpressApp.Win.SystemModule;
	using DevExpress.ExpressApp.DashboardsModule;
	using DevExpress.ExpressApp.Win.Templates;
	using DevExpress.Utils;
	using DevExpress.XtraBars.Docking2010;
	using DevExpress.XtraBars.Docking2010.Customization;
	using DevExpress.XtraBars.Docking2010.Views;
	using DevExpress.XtraBars.Docking2010.Views.Tabbed;
	using DevExpress.XtraLayout;
	using DevExpress.XtraLayout.Customization;
	using DevExpress.XtraLayout.Customization.Controls;
	using DevExpress.ExpressApp.Security;
	using DevExpress.ExpressApp.ModelEditor.Win;
	using DevExpress.Data;
	using DevExpress.Persistent.Base;
	using DevExpress.XtraScheduler.Security.Win;
	using DevExpress.ExpressApp.Win.SystemModule.ModelDifferenceUpdaters;
	using DevExpress.ExpressApp.Model.NodeGenerators;
	using DevExpress.ExpressApp.ModelEditor.Win.NodeGenerators;
	using DevExpress.ExpressApp.Validation;
	using DevExpress.ExpressApp.SystemModule;
	using DevExpress.ExpressApp.ViewVariantsModule;
using ModelAssembly.Module.Win.ModelElements;
	/// <summary>
	/// No help is available for this node (ModelDashboardView).
	/// </summary>
	[TypeConverter(typeof(ModelNodeConverter))]
	public class ModelDashboardView : ModelNode, IModelDashboardView, IModelLayoutManagerOptions, IModelWinLayoutManagerDetailViewOptions, IModelWinLayoutManagerOptions, IModelAsync, IModelViewVariants, IModelViewHiddenActions, IModelViewEnableHtmlFormatting, IModelLayoutManagerOptionsValidation {
		/// <summary>
		/// Constructor of ModelDashboardView node.
		/// </summary>
		/// <param name="nodeInfo">Contains metadata for the node type </param>
		/// <param name="nodeId">Node Identifier </param>
		public ModelDashboardView(ModelNodeInfo nodeInfo, String nodeId) : base(nodeInfo, nodeId) {
		}
		/// <summary>
		/// Specifies the caption of the current View.
		/// </summary>
		[Description("Specifies the caption of the current View.")]
		[Localizable(true)]
		public string Caption {
			// The string key must match the name registered in InitializeNodeInfo. An unset
			// caption is produced by GetCaptionDefaultValue.
			get { return GetValue<string>("Caption"); }
			set { SetValue<string>("Caption", value); }
		}
		/// <summary>
		/// Specifies whether objects displayed in the current View can be edited when the View is Object View.
		/// </summary>
		[Description("Specifies whether objects displayed in the current View can be edited when the View is Object View.")]
		[Category("Behavior")]
		public bool AllowEdit {
			get { return GetValue<bool>("AllowEdit"); }
			set { SetValue<bool>("AllowEdit", value); }
		}
		/// <summary>
		/// Specifies whether objects displayed in the current View can be deleted when the View is Object View.
		/// </summary>
		[Description("Specifies whether objects displayed in the current View can be deleted when the View is Object View.")]
		[Category("Behavior")]
		[DefaultValue(true)]
		public bool AllowDelete {
			get { return GetValue<bool>("AllowDelete"); }
			set { SetValue<bool>("AllowDelete", value); }
		}
		/// <summary>
		/// Specifies whether new objects can be created in the current View when the View is Object View.
		/// </summary>
		[Description("Specifies whether new objects can be created in the current View when the View is Object View.")]
		[Category("Behavior")]
		[DefaultValue(true)]
		public bool AllowNew {
			get { return GetValue<bool>("AllowNew"); }
			set { SetValue<bool>("AllowNew", value); }
		}
		/// <summary>
		/// Specifies the name of the image that is displayed for the current View.
		/// </summary>
		[Description("Specifies the name of the image that is displayed for the current View.")]
		[Category("Appearance")]
		[Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.ImageGalleryModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", typeof(UITypeEditor))]
		public string ImageName {
			// The key must match the "ImageName" registration. An unset value falls back to
			// GetImageNameDefaultValue.
			get { return GetValue<string>("ImageName"); }
			set { SetValue<string>("ImageName", value); }
		}
		/// <summary>
		/// This property is read only. Its value is computed by
		/// ModelViewDomainLogic.Get_AsObjectView for this node.
		/// </summary>
		public IModelObjectView AsObjectView {
			get { return GetValue<IModelObjectView>("AsObjectView"); }
		}
		/// <summary>
		/// The description is empty, so the model editor shows no help text for this value.
		/// </summary>
		[Description("")]
		[Category("Layout")]
		[DefaultValue(true)]
		public bool CustomizationFormEnabled {
			// When unset, this follows Application.Options.CustomizationFormEnabled.
			get { return GetValue<bool>("CustomizationFormEnabled"); }
			set { SetValue<bool>("CustomizationFormEnabled", value); }
		}
		/// <summary>
		/// Provides access to the Items node.
		/// </summary>
		[Description("Provides access to the Items node.")]
		public IModelViewItems Items {
			// Child nodes are fetched by name through the indexer. The cast assumes the child
			// registered as "Items" in InitializeNodeInfo, so renaming one side without the other
			// breaks the cast.
			get { return (IModelViewItems)this["Items"]; }
		}
		/// <summary>
		/// Provides access to the Layout node.
		/// </summary>
		[Description("Provides access to the Layout node.")]
		public IModelViewLayout Layout {
			// Like Items, this relies on the child registered as "Layout" in InitializeNodeInfo.
			get { return (IModelViewLayout)this["Layout"]; }
		}
		/// <summary>
		/// Specifies a string used to separate layout items and their captions.
		/// </summary>
		[Description("Specifies a string used to separate layout items and their captions.")]
		[Category("Layout")]
		[DefaultValue(":")]
		[Localizable(true)]
		public string CaptionColon {
			// When unset, this follows the application-wide LayoutManagerOptions.CaptionColon,
			// which may be null.
			get { return GetValue<string>("CaptionColon"); }
			set { SetValue<string>("CaptionColon", value); }
		}
		/// <summary>
		/// Specifies whether a colon is used in captions displayed for View Items.
		/// </summary>
		[Description("Specifies whether a colon is used in captions displayed for View Items.")]
		[Category("Layout")]
		[DefaultValue(true)]
		public bool EnableCaptionColon {
			get { return GetValue<bool>("EnableCaptionColon"); }
			set { SetValue<bool>("EnableCaptionColon", value); }
		}
		/// <summary>
		/// Specifies the default layout group and item caption location.
		/// </summary>
		[Description("Specifies the default layout group and item caption location.")]
		[Category("Layout")]
		[DefaultValue(Locations.Default)]
		public Locations CaptionLocation {
			get { return GetValue<Locations>("CaptionLocation"); }
			set { SetValue<Locations>("CaptionLocation", value); }
		}
		/// <summary>
		/// Specifies the default horizontal alignment of the layout group and item captions.
		/// </summary>
		[Description("Specifies the default horizontal alignment of the layout group and item captions.")]
		[Category("Layout")]
		[DefaultValue(HorzAlignment.Default)]
		public HorzAlignment CaptionHorizontalAlignment {
			get { return GetValue<HorzAlignment>("CaptionHorizontalAlignment"); }
			set { SetValue<HorzAlignment>("CaptionHorizontalAlignment", value); }
		}
		/// <summary>
		/// Specifies the default vertical alignment of layout group and item captions.
		/// </summary>
		[Description("Specifies the default vertical alignment of layout group and item captions.")]
		[Category("Layout")]
		[DefaultValue(VertAlignment.Default)]
		public VertAlignment CaptionVerticalAlignment {
			get { return GetValue<VertAlignment>("CaptionVerticalAlignment"); }
			set { SetValue<VertAlignment>("CaptionVerticalAlignment", value); }
		}
		/// <summary>
		/// Specifies the default layout group and item captions wrapping mode.
		/// </summary>
		[Description("Specifies the default layout group and item captions wrapping mode.")]
		[Category("Layout")]
		[DefaultValue(WordWrap.Default)]
		public WordWrap CaptionWordWrap {
			get { return GetValue<WordWrap>("CaptionWordWrap"); }
			set { SetValue<WordWrap>("CaptionWordWrap", value); }
		}
		/// <summary>
		/// Specifies whether images should be displayed for tabbed layout groups in a Detail View.
		/// </summary>
		[Description("Specifies whether images should be displayed for tabbed layout groups in a Detail View.")]
		[Category("Behavior")]
		[DefaultValue(true)]
		public bool EnableLayoutGroupImages {
			get { return GetValue<bool>("EnableLayoutGroupImages"); }
			set { SetValue<bool>("EnableLayoutGroupImages", value); }
		}
		/// <summary>
		/// Specifies the vertical spacing between adjacent Layout Items.
		/// </summary>
		[Description("Specifies the vertical spacing between adjacent Layout Items.")]
		[DefaultValue(4)]
		[Category("Layout")]
		public int ItemToItemVerticalDistance {
			// The attribute says 4, but an unset value is whatever the registered calculator
			// returns.
			get { return GetValue<int>("ItemToItemVerticalDistance"); }
			set { SetValue<int>("ItemToItemVerticalDistance", value); }
		}
		/// <summary>
		/// Specifies the horizontal spacing between adjacent Layout Items.
		/// </summary>
		[Description("Specifies the horizontal spacing between adjacent Layout Items.")]
		[DefaultValue(10)]
		[Category("Layout")]
		public int ItemToItemHorizontalDistance {
			// The attribute says 10, but an unset value comes from the registered calculator.
			get { return GetValue<int>("ItemToItemHorizontalDistance"); }
			set { SetValue<int>("ItemToItemHorizontalDistance", value); }
		}
		/// <summary>
		/// Specifies the vertical indents between the following layout elements:
		/// </summary>
		[Description("Specifies the vertical indents between the following layout elements:")]
		[DefaultValue(10)]
		[Category("Layout")]
		public int ItemToBorderVerticalDistance {
			get { return GetValue<int>("ItemToBorderVerticalDistance"); }
			set { SetValue<int>("ItemToBorderVerticalDistance", value); }
		}
		/// <summary>
		/// Specifies the horizontal indents between the following layout elements:
		/// </summary>
		[Description("Specifies the horizontal indents between the following layout elements:")]
		[DefaultValue(10)]
		[Category("Layout")]
		public int ItemToBorderHorizontalDistance {
			get { return GetValue<int>("ItemToBorderHorizontalDistance"); }
			set { SetValue<int>("ItemToBorderHorizontalDistance", value); }
		}
		/// <summary>
		/// Specifies the vertical spacing that separates a Layout Group with hidden text from regular Layout Groups.
		/// </summary>
		[Description("Specifies the vertical spacing that separates a Layout Group with hidden text from regular Layout Groups.")]
		[DefaultValue(10)]
		[Category("Layout")]
		public int InvisibleGroupVerticalDistance {
			get { return GetValue<int>("InvisibleGroupVerticalDistance"); }
			set { SetValue<int>("InvisibleGroupVerticalDistance", value); }
		}
		/// <summary>
		/// Specifies the indents between a tabbed group’s edges and Layout Items contained in the group’s tabbed pages.
		/// </summary>
		[Description("Specifies the indents between a tabbed group’s edges and Layout Items contained in the group’s tabbed pages.")]
		[DefaultValue(2)]
		[Category("Layout")]
		public int ItemToTabBorderDistance {
			get { return GetValue<int>("ItemToTabBorderDistance"); }
			set { SetValue<int>("ItemToTabBorderDistance", value); }
		}
		/// <summary>
		/// Specifies the distance between the text regions of layout items and the corresponding controls.
		/// </summary>
		[Description("Specifies the distance between the text regions of layout items and the corresponding controls.")]
		[DefaultValue(5)]
		[Category("Layout")]
		public int TextToControlDistance {
			get { return GetValue<int>("TextToControlDistance"); }
			set { SetValue<int>("TextToControlDistance", value); }
		}
		/// <summary>
		/// Specifies the default alignment settings of layout items’ controls.
		/// </summary>
		[Description("Specifies the default alignment settings of layout items’ controls.")]
		[DefaultValue(TextAlignModeItem.UseParentOptions)]
		[Category("Layout")]
		public TextAlignModeItem TextAlignModeItem {
			get { return GetValue<TextAlignModeItem>("TextAlignModeItem"); }
			set { SetValue<TextAlignModeItem>("TextAlignModeItem", value); }
		}
		/// <summary>
		/// Specifies the default alignment settings of the controls displayed in layout groups.
		/// </summary>
		[Description("Specifies the default alignment settings of the controls displayed in layout groups.")]
		[DefaultValue(TextAlignModeGroup.UseParentOptions)]
		[Category("Layout")]
		public TextAlignModeGroup TextAlignModeGroup {
			get { return GetValue<TextAlignModeGroup>("TextAlignModeGroup"); }
			set { SetValue<TextAlignModeGroup>("TextAlignModeGroup", value); }
		}
		/// <summary>
		/// The description is empty, so the model editor shows no help text for this value.
		/// </summary>
		[Description("")]
		[Category("Layout")]
		[DefaultValue(GroupStyle.Default)]
		public GroupStyle GroupStyle {
			// When unset, this falls back through GetGroupStyleDefaultValue, which needs WinForms
			// layout options.
			get { return GetValue<GroupStyle>("GroupStyle"); }
			set { SetValue<GroupStyle>("GroupStyle", value); }
		}
		/// <summary>
		/// Specifies whether an XPO-based WinForms application loads a View’s data asynchronously.
		/// </summary>
		[Description("Specifies whether an XPO-based WinForms application loads a View’s data asynchronously.")]
		[Category("Behavior")]
		[DefaultValue(false)]
		public bool UseAsyncLoading {
			// When unset, this comes from ModelViewWinLogic rather than the false in the
			// DefaultValue attribute.
			get { return GetValue<bool>("UseAsyncLoading"); }
			set { SetValue<bool>("UseAsyncLoading", value); }
		}
		/// <summary>
		/// Provides access to the Variants node.
		/// </summary>
		[Description("Provides access to the Variants node.")]
		public IModelVariants Variants {
			// Relies on the child registered as "Variants" with type ModelVariants.
			get { return (IModelVariants)this["Variants"]; }
		}
		/// <summary>
		/// Provides access to the HiddenActions node.
		/// </summary>
		[Description("Provides access to the HiddenActions node.")]
		public IModelHiddenActions HiddenActions {
			// Relies on the child registered as "HiddenActions" with type ModelHiddenActions.
			get { return (IModelHiddenActions)this["HiddenActions"]; }
		}
		/// <summary>
		/// Specifies whether the HTML formatting of UI text elements is allowed.
		/// </summary>
		[Description("Specifies whether the HTML formatting of UI text elements is allowed.")]
		[DefaultValue(ViewEnableHtmlFormattingMode.Disabled)]
		[Category("Appearance")]
		public ViewEnableHtmlFormattingMode EnableHtmlFormatting {
			get { return GetValue<ViewEnableHtmlFormattingMode>("EnableHtmlFormatting"); }
			set { SetValue<ViewEnableHtmlFormattingMode>("EnableHtmlFormatting", value); }
		}
		/// <summary>
		/// Specifies a string appended to an editor label when there is a validation rule demanding that a property should have a value.
		/// </summary>
		[Description("Specifies a string appended to an editor label when there is a validation rule demanding that a property should have a value.")]
		[Category("Layout")]
		[DefaultValue("")]
		[Localizable(true)]
		public string RequiredFieldMark {
			// When unset, this may read as null rather than "", depending on the options node's
			// type.
			get { return GetValue<string>("RequiredFieldMark"); }
			set { SetValue<string>("RequiredFieldMark", value); }
		}
		#region Implementation of IModelNode
		/// <summary>
		/// Creates an instance of the current node type and associates it with the provided model data.
		/// </summary>
		/// <param name="nodeInfo">An instance of the ModelNodeInfo type that references model's metadata for the current node type.</param>
		/// <param name="nodeId">Node Identifier</param>
		/// <returns>An instance of the current node type.</returns>
		public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
			// This is the factory the model uses to build this node type. It must return
			// ModelDashboardView, because every calculator below casts the node to that type.
			return new ModelDashboardView(nodeInfo, nodeId);
		}
		/// <summary>
		/// Initializes model node's metadata. Called by a ModelClass attribute (Core API).
		/// </summary>
		/// <param name="nodeInfo">An instance of the ModelNodeInfo type that references model's metadata for the current node type.</param>
		public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
			// Registers every value and child node with its type and default source. The flag
			// after the type is true only for Caption, CaptionColon and RequiredFieldMark, the
			// three strings marked Localizable; keep the two in step when adding a string value.
			nodeInfo.AddValueInfo("Caption", typeof(System.String), true, false, "", "");
			nodeInfo.AddDefaultValue(@"Caption", new ModelValueDefaultCalculator(GetCaptionDefaultValue), null);
			// With no default registered, AllowEdit reads as the bool type default unless a value
			// is set on the node.
			nodeInfo.AddValueInfo("AllowEdit", typeof(System.Boolean), false, false, "", "");
			nodeInfo.AddValueInfo("AllowDelete", typeof(System.Boolean), false, false, "", "");
			// AllowDelete and AllowNew have fixed true defaults. AllowEdit has no default
			// registered here.
			nodeInfo.AddDefaultValue("AllowDelete", true);
			nodeInfo.AddValueInfo("AllowNew", typeof(System.Boolean), false, false, "", "");
			nodeInfo.AddDefaultValue("AllowNew", true);
			nodeInfo.AddValueInfo("ImageName", typeof(System.String), false, false, "", "");
			nodeInfo.AddDefaultValue(@"ImageName", new ModelValueDefaultCalculator(GetImageNameDefaultValue), null);
			// AsObjectView is the only value registered with the fourth flag set. Its property
			// below has no setter, so its value always comes from the calculator.
			nodeInfo.AddValueInfo("AsObjectView", typeof(DevExpress.ExpressApp.Model.IModelObjectView), false, true, "", "");
			nodeInfo.AddDefaultValue(@"AsObjectView", new ModelValueDefaultCalculator(GetAsObjectViewDefaultValue), null);
			nodeInfo.AddValueInfo("CustomizationFormEnabled", typeof(System.Boolean), false, false, "", "");
			// This calculator reads Application.Options, and the same path is passed with it. The
			// layout-option defaults pass the LayoutManagerOptions path instead, and the distance
			// defaults pass null. Keep each path matching what its calculator reads.
			nodeInfo.AddDefaultValue(@"CustomizationFormEnabled", new ModelValueDefaultCalculator(GetCustomizationFormEnabledDefaultValue), "Application.Options");
			// Items and Layout are registered against IModelCompositeView, while Variants and
			// HiddenActions are registered against their own view interfaces.
			nodeInfo.AddChildInfo("Items", typeof(ModelViewItems), typeof(IModelCompositeView), true);
			nodeInfo.AddChildInfo("Layout", typeof(ModelViewLayout), typeof(IModelCompositeView), true);
			nodeInfo.AddValueInfo("CaptionColon", typeof(System.String), true, false, "", "");
			nodeInfo.AddDefaultValue(@"CaptionColon", new ModelValueDefaultCalculator(GetCaptionColonDefaultValue), @"Application.Options.LayoutManagerOptions");
			nodeInfo.AddValueInfo("EnableCaptionColon", typeof(System.Boolean), false, false, "", "");
			nodeInfo.AddDefaultValue(@"EnableCaptionColon", new ModelValueDefaultCalculator(GetEnableCaptionColonDefaultValue), @"Application.Options.LayoutManagerOptions");
			nodeInfo.AddValueInfo("CaptionLocation", typeof(DevExpress.Persistent.Base.Locations), false, false, "", "");
			nodeInfo.AddDefaultValue(@"CaptionLocation", new ModelValueDefaultCalculator(GetCaptionLocationDefaultValue), @"Application.Options.LayoutManagerOptions");
			nodeInfo.AddValueInfo("CaptionHorizontalAlignment", typeof(DevExpress.Utils.HorzAlignment), false, false, "", "");
			nodeInfo.AddDefaultValue(@"CaptionHorizontalAlignment", new ModelValueDefaultCalculator(GetCaptionHorizontalAlignmentDefaultValue), @"Application.Options.LayoutManagerOptions");
			nodeInfo.AddValueInfo("CaptionVerticalAlignment", typeof(DevExpress.Utils.VertAlignment), false, false, "", "");
			nodeInfo.AddDefaultValue(@"CaptionVerticalAlignment", new ModelValueDefaultCalculator(GetCaptionVerticalAlignmentDefaultValue), @"Application.Options.LayoutManagerOptions");
			nodeInfo.AddValueInfo("CaptionWordWrap", typeof(DevExpress.Utils.WordWrap), false, false, "", "");
			nodeInfo.AddDefaultValue(@"CaptionWordWrap", new ModelValueDefaultCalculator(GetCaptionWordWrapDefaultValue), @"Application.Options.LayoutManagerOptions");
			nodeInfo.AddValueInfo("EnableLayoutGroupImages", typeof(System.Boolean), false, false, "", "");
			nodeInfo.AddDefaultValue(@"EnableLayoutGroupImages", new ModelValueDefaultCalculator(GetEnableLayoutGroupImagesDefaultValue), @"Application.Options.LayoutManagerOptions");
			nodeInfo.AddValueInfo("ItemToItemVerticalDistance", typeof(System.Int32), false, false, "", "");
			// The distance and text-alignment defaults come from
			// WinLayoutManagerDetailViewOptionsLogic, not straight from application options. That
			// is why no dependency path is given for them.
			nodeInfo.AddDefaultValue(@"ItemToItemVerticalDistance", new ModelValueDefaultCalculator(GetItemToItemVerticalDistanceDefaultValue), null);
			nodeInfo.AddValueInfo("ItemToItemHorizontalDistance", typeof(System.Int32), false, false, "", "");
			nodeInfo.AddDefaultValue(@"ItemToItemHorizontalDistance", new ModelValueDefaultCalculator(GetItemToItemHorizontalDistanceDefaultValue), null);
			nodeInfo.AddValueInfo("ItemToBorderVerticalDistance", typeof(System.Int32), false, false, "", "");
			nodeInfo.AddDefaultValue(@"ItemToBorderVerticalDistance", new ModelValueDefaultCalculator(GetItemToBorderVerticalDistanceDefaultValue), null);
			nodeInfo.AddValueInfo("ItemToBorderHorizontalDistance", typeof(System.Int32), false, false, "", "");
			nodeInfo.AddDefaultValue(@"ItemToBorderHorizontalDistance", new ModelValueDefaultCalculator(GetItemToBorderHorizontalDistanceDefaultValue), null);
			nodeInfo.AddValueInfo("InvisibleGroupVerticalDistance", typeof(System.Int32), false, false, "", "");
			nodeInfo.AddDefaultValue(@"InvisibleGroupVerticalDistance", new ModelValueDefaultCalculator(GetInvisibleGroupVerticalDistanceDefaultValue), null);
			nodeInfo.AddValueInfo("ItemToTabBorderDistance", typeof(System.Int32), false, false, "", "");
			nodeInfo.AddDefaultValue(@"ItemToTabBorderDistance", new ModelValueDefaultCalculator(GetItemToTabBorderDistanceDefaultValue), null);
			nodeInfo.AddValueInfo("TextToControlDistance", typeof(System.Int32), false, false, "", "");
			nodeInfo.AddDefaultValue(@"TextToControlDistance", new ModelValueDefaultCalculator(GetTextToControlDistanceDefaultValue), null);
			nodeInfo.AddValueInfo("TextAlignModeItem", typeof(DevExpress.XtraLayout.TextAlignModeItem), false, false, "", "");
			nodeInfo.AddDefaultValue(@"TextAlignModeItem", new ModelValueDefaultCalculator(GetTextAlignModeItemDefaultValue), null);
			nodeInfo.AddValueInfo("TextAlignModeGroup", typeof(DevExpress.XtraLayout.TextAlignModeGroup), false, false, "", "");
			nodeInfo.AddDefaultValue(@"TextAlignModeGroup", new ModelValueDefaultCalculator(GetTextAlignModeGroupDefaultValue), null);
			nodeInfo.AddValueInfo("GroupStyle", typeof(DevExpress.Utils.GroupStyle), false, false, "", "");
			nodeInfo.AddDefaultValue(@"GroupStyle", new ModelValueDefaultCalculator(GetGroupStyleDefaultValue), @"Application.Options.LayoutManagerOptions");
			nodeInfo.AddValueInfo("UseAsyncLoading", typeof(System.Boolean), false, false, "", "");
			nodeInfo.AddDefaultValue(@"UseAsyncLoading", new ModelValueDefaultCalculator(GetUseAsyncLoadingDefaultValue), null);
			nodeInfo.AddChildInfo("Variants", typeof(ModelVariants), typeof(IModelViewVariants), true);
			nodeInfo.AddChildInfo("HiddenActions", typeof(ModelHiddenActions), typeof(IModelViewHiddenActions), true);
			nodeInfo.AddValueInfo("EnableHtmlFormatting", typeof(DevExpress.ExpressApp.Win.SystemModule.ViewEnableHtmlFormattingMode), false, false, "", "");
			// EnableHtmlFormatting has a fixed default with no calculator, so it never follows
			// application-wide options.
			nodeInfo.AddDefaultValue("EnableHtmlFormatting", ViewEnableHtmlFormattingMode.Disabled);
			nodeInfo.AddValueInfo("RequiredFieldMark", typeof(System.String), true, false, "", "");
			nodeInfo.AddDefaultValue(@"RequiredFieldMark", new ModelValueDefaultCalculator(GetRequiredFieldMarkDefaultValue), @"Application.Options.LayoutManagerOptions");
		}
		/// <summary>
		/// Provides value of the Caption business property.
		/// </summary>
		public static object GetCaptionDefaultValue(ModelNode node) {
			// The static calculators are the form ModelValueDefaultCalculator accepts. Each casts
			// the node, so it must only be registered on ModelDashboardView nodes; any other node
			// type throws InvalidCastException. Each then forwards to the private instance method
			// with the same name.
			return ((ModelDashboardView)node).GetCaptionDefaultValue();
		}
		private object GetCaptionDefaultValue() {
			// The caption default comes from ModelDashboardViewLogic and is computed for this
			// node, not read from application options.
			return DevExpress.ExpressApp.Model.DomainLogics.ModelDashboardViewLogic.Get_Caption(this);
		}
		/// <summary>
		/// Provides value of the ImageName business property.
		/// </summary>
		public static object GetImageNameDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetImageNameDefaultValue();
		}
		private object GetImageNameDefaultValue() {
			// The image default also comes from ModelDashboardViewLogic.
			return DevExpress.ExpressApp.Model.DomainLogics.ModelDashboardViewLogic.Get_ImageName(this);
		}
		/// <summary>
		/// Provides value of the AsObjectView business property.
		/// </summary>
		public static object GetAsObjectViewDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetAsObjectViewDefaultValue();
		}
		private object GetAsObjectViewDefaultValue() {
			// AsObjectView uses the general view logic, ModelViewDomainLogic, not the
			// dashboard-specific one.
			return DevExpress.ExpressApp.Model.DomainLogics.ModelViewDomainLogic.Get_AsObjectView(this);
		}
		/// <summary>
		/// Provides value of the CustomizationFormEnabled business property.
		/// </summary>
		public static object GetCustomizationFormEnabledDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetCustomizationFormEnabledDefaultValue();
		}
		private object GetCustomizationFormEnabledDefaultValue() {
			// If Application or Options is missing, "?? default" gives false, not the true shown
			// in the DefaultValue attribute. The same holds for every other bool and enum fallback
			// below that ends in "?? default".
			return Application?.Options?.CustomizationFormEnabled ?? default;
		}
		/// <summary>
		/// Provides value of the CaptionColon business property.
		/// </summary>
		public static object GetCaptionColonDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetCaptionColonDefaultValue();
		}
		private object GetCaptionColonDefaultValue() {
			// There is no "?? default" here, so a missing Application, Options or
			// LayoutManagerOptions gives a null caption colon, not ":".
			return Application?.Options?.LayoutManagerOptions?.CaptionColon;
		}
		/// <summary>
		/// Provides value of the EnableCaptionColon business property.
		/// </summary>
		public static object GetEnableCaptionColonDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetEnableCaptionColonDefaultValue();
		}
		private object GetEnableCaptionColonDefaultValue() {
			return Application?.Options?.LayoutManagerOptions?.EnableCaptionColon ?? default;
		}
		/// <summary>
		/// Provides value of the CaptionLocation business property.
		/// </summary>
		public static object GetCaptionLocationDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetCaptionLocationDefaultValue();
		}
		private object GetCaptionLocationDefaultValue() {
			// Locations.Default is returned only if it is the enum's zero value. Otherwise a
			// missing options chain yields the zero member.
			return Application?.Options?.LayoutManagerOptions?.CaptionLocation ?? default;
		}
		/// <summary>
		/// Provides value of the CaptionHorizontalAlignment business property.
		/// </summary>
		public static object GetCaptionHorizontalAlignmentDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetCaptionHorizontalAlignmentDefaultValue();
		}
		private object GetCaptionHorizontalAlignmentDefaultValue() {
			// The same zero-value fallback applies to the horizontal alignment.
			return Application?.Options?.LayoutManagerOptions?.CaptionHorizontalAlignment ?? default;
		}
		/// <summary>
		/// Provides value of the CaptionVerticalAlignment business property.
		/// </summary>
		public static object GetCaptionVerticalAlignmentDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetCaptionVerticalAlignmentDefaultValue();
		}
		private object GetCaptionVerticalAlignmentDefaultValue() {
			// The same zero-value fallback applies to the vertical alignment.
			return Application?.Options?.LayoutManagerOptions?.CaptionVerticalAlignment ?? default;
		}
		/// <summary>
		/// Provides value of the CaptionWordWrap business property.
		/// </summary>
		public static object GetCaptionWordWrapDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetCaptionWordWrapDefaultValue();
		}
		private object GetCaptionWordWrapDefaultValue() {
			// The same zero-value fallback applies to the word-wrap mode.
			return Application?.Options?.LayoutManagerOptions?.CaptionWordWrap ?? default;
		}
		/// <summary>
		/// Provides value of the EnableLayoutGroupImages business property.
		/// </summary>
		public static object GetEnableLayoutGroupImagesDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetEnableLayoutGroupImagesDefaultValue();
		}
		private object GetEnableLayoutGroupImagesDefaultValue() {
			// A missing options chain gives false here, while the DefaultValue attribute says
			// true.
			return Application?.Options?.LayoutManagerOptions?.EnableLayoutGroupImages ?? default;
		}
		/// <summary>
		/// Provides value of the ItemToItemVerticalDistance business property.
		/// </summary>
		public static object GetItemToItemVerticalDistanceDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetItemToItemVerticalDistanceDefaultValue();
		}
		private object GetItemToItemVerticalDistanceDefaultValue() {
			return DevExpress.ExpressApp.Win.SystemModule.WinLayoutManagerDetailViewOptionsLogic.Get_ItemToItemVerticalDistance(this);
		}
		/// <summary>
		/// Provides value of the ItemToItemHorizontalDistance business property.
		/// </summary>
		public static object GetItemToItemHorizontalDistanceDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetItemToItemHorizontalDistanceDefaultValue();
		}
		private object GetItemToItemHorizontalDistanceDefaultValue() {
			return DevExpress.ExpressApp.Win.SystemModule.WinLayoutManagerDetailViewOptionsLogic.Get_ItemToItemHorizontalDistance(this);
		}
		/// <summary>
		/// Provides value of the ItemToBorderVerticalDistance business property.
		/// </summary>
		public static object GetItemToBorderVerticalDistanceDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetItemToBorderVerticalDistanceDefaultValue();
		}
		private object GetItemToBorderVerticalDistanceDefaultValue() {
			return DevExpress.ExpressApp.Win.SystemModule.WinLayoutManagerDetailViewOptionsLogic.Get_ItemToBorderVerticalDistance(this);
		}
		/// <summary>
		/// Provides value of the ItemToBorderHorizontalDistance business property.
		/// </summary>
		public static object GetItemToBorderHorizontalDistanceDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetItemToBorderHorizontalDistanceDefaultValue();
		}
		private object GetItemToBorderHorizontalDistanceDefaultValue() {
			return DevExpress.ExpressApp.Win.SystemModule.WinLayoutManagerDetailViewOptionsLogic.Get_ItemToBorderHorizontalDistance(this);
		}
		/// <summary>
		/// Provides value of the InvisibleGroupVerticalDistance business property.
		/// </summary>
		public static object GetInvisibleGroupVerticalDistanceDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetInvisibleGroupVerticalDistanceDefaultValue();
		}
		private object GetInvisibleGroupVerticalDistanceDefaultValue() {
			return DevExpress.ExpressApp.Win.SystemModule.WinLayoutManagerDetailViewOptionsLogic.Get_InvisibleGroupVerticalDistance(this);
		}
		/// <summary>
		/// Provides value of the ItemToTabBorderDistance business property.
		/// </summary>
		public static object GetItemToTabBorderDistanceDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetItemToTabBorderDistanceDefaultValue();
		}
		private object GetItemToTabBorderDistanceDefaultValue() {
			return DevExpress.ExpressApp.Win.SystemModule.WinLayoutManagerDetailViewOptionsLogic.Get_ItemToTabBorderDistance(this);
		}
		/// <summary>
		/// Provides value of the TextToControlDistance business property.
		/// </summary>
		public static object GetTextToControlDistanceDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetTextToControlDistanceDefaultValue();
		}
		private object GetTextToControlDistanceDefaultValue() {
			return DevExpress.ExpressApp.Win.SystemModule.WinLayoutManagerDetailViewOptionsLogic.Get_TextToControlDistance(this);
		}
		/// <summary>
		/// Provides value of the TextAlignModeItem business property.
		/// </summary>
		public static object GetTextAlignModeItemDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetTextAlignModeItemDefaultValue();
		}
		private object GetTextAlignModeItemDefaultValue() {
			return DevExpress.ExpressApp.Win.SystemModule.WinLayoutManagerDetailViewOptionsLogic.Get_TextAlignModeItem(this);
		}
		/// <summary>
		/// Provides value of the TextAlignModeGroup business property.
		/// </summary>
		public static object GetTextAlignModeGroupDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetTextAlignModeGroupDefaultValue();
		}
		private object GetTextAlignModeGroupDefaultValue() {
			return DevExpress.ExpressApp.Win.SystemModule.WinLayoutManagerDetailViewOptionsLogic.Get_TextAlignModeGroup(this);
		}
		/// <summary>
		/// Provides value of the GroupStyle business property.
		/// </summary>
		public static object GetGroupStyleDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetGroupStyleDefaultValue();
		}
		private object GetGroupStyleDefaultValue() {
			// The application-wide options node has GroupStyle only when it also implements the
			// WinForms layout options interface. Otherwise the default is default(GroupStyle), the
			// enum's zero value, not the value named in the DefaultValue attribute.
			if(Application?.Options?.LayoutManagerOptions is IModelWinLayoutManagerOptions modelWinLayoutManagerOptions) {
				return modelWinLayoutManagerOptions.GroupStyle;
			}
			return default(DevExpress.Utils.GroupStyle);
		}
		/// <summary>
		/// Provides value of the UseAsyncLoading business property.
		/// </summary>
		public static object GetUseAsyncLoadingDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetUseAsyncLoadingDefaultValue();
		}
		private object GetUseAsyncLoadingDefaultValue() {
			// The async-loading default comes from ModelViewWinLogic, and no dependency path is
			// registered for it.
			return DevExpress.ExpressApp.Model.ModelViewWinLogic.Get_UseAsyncLoading(this);
		}
		/// <summary>
		/// Provides value of the RequiredFieldMark business property.
		/// </summary>
		public static object GetRequiredFieldMarkDefaultValue(ModelNode node) {
			return ((ModelDashboardView)node).GetRequiredFieldMarkDefaultValue();
		}
		private object GetRequiredFieldMarkDefaultValue() {
			// The required-field mark is read only when the options node implements the validation
			// layout interface. Otherwise the method returns default for object, which is null,
			// not the empty string given in the DefaultValue attribute.
			if(Application?.Options?.LayoutManagerOptions is IModelLayoutManagerOptionsValidation modelLayoutManagerOptionsValidation) {
				return modelLayoutManagerOptionsValidation.RequiredFieldMark;
			}
			return default;
		}
		#endregion
	}
}
#pragma warning restore 1591
