// Stand-in for the vendor modules' model domain-logic classes (layout, system, validation, appearance, file attachments, navigation, dashboards); each reads what its name says from the node it is given.
using System.Drawing.Printing;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.ExpressApp.Templates.ActionContainers;
using DevExpress.Persistent.Base;
using DevExpress.Utils;
using DevExpress.XtraLayout;
using static DevExpress.ExpressApp.Model.Core.NodeLogic;

namespace DevExpress.ExpressApp.Model {
    /// <summary>Caption settings of a layout element follow the application's layout manager options.</summary>
    public static class ModelLayoutElementWithCaptionOptionsLogic {
        static ModelNode LayoutOptions(object node) => Child(Child(Application(node), "Options"), "LayoutManagerOptions");
        public static object Get_CaptionLocation(object node) => Value<Locations>(LayoutOptions(node), "CaptionLocation");
        public static object Get_CaptionHorizontalAlignment(object node) => Value<HorzAlignment>(LayoutOptions(node), "CaptionHorizontalAlignment");
        public static object Get_CaptionVerticalAlignment(object node) => Value<VertAlignment>(LayoutOptions(node), "CaptionVerticalAlignment");
        public static object Get_CaptionWordWrap(object node) => Value<WordWrap>(LayoutOptions(node), "CaptionWordWrap");
    }
    /// <summary>A layout item shows the view item its ViewItem value names; the items to choose from are those of the view it is in.</summary>
    public static class ModelLayoutViewItemLogic {
        static object ViewItem(object node) => Value<IModelViewItem>(node, "ViewItem");
        public static object Get_ViewItems(object node) => List(Items<IModelViewItem>(Child(Ancestor<IModelCompositeView>(node), "Items")));
        public static object Get_ToolTip(object node) => Value<string>(ViewItem(node), "ToolTip");
        public static object Get_ToolTipTitle(object node) => Value<string>(ViewItem(node), "ToolTipTitle");
        public static object Get_ToolTipIconType(object node) => Value<ToolTipIconType>(ViewItem(node), "ToolTipIconType");
        public static object Get_HorizontalAlign(object node) => StaticHorizontalAlign.NotSet;
        public static object Get_VerticalAlign(object node) => StaticVerticalAlign.NotSet;
    }
    public static class ModelLayoutGroupLogic {
        public static object Get_Caption(object group) => Caption(Id(group));
        public static object Get_ImageName(object group) => null;
        public static object Get_ToolTip(object group) => null;
        public static object Get_ToolTipTitle(object group) => null;
        public static object Get_ToolTipIconType(object group) => ToolTipIconType.Default;
    }
    public static class ModelSplitLayoutLogic {
        public static object Get_SplitterPosition(IModelSplitLayout layout) => 0;
        public static object Get_RelativePosition(IModelSplitLayout layout) => 0f;
    }
    public static class ModelViewWinLogic {
        public static object Get_UseAsyncLoading(object view) => Value<bool>(Child(Application(view), "Options"), "UseAsyncLoading");
    }
}

namespace DevExpress.ExpressApp.SystemModule {
    /// <summary>An action link names the action of the same Id in the application's ActionDesign.</summary>
    public static class IModelActionLinkLogic {
        public static object Get_Action(object link) => Items<IModelAction>(Child(Child(Application(link), "ActionDesign"), "Actions")).FirstOrDefault(a => Id(a) == Id(link));
        public static void Set_Action(object link, IModelAction value) => (link as ModelNode)?.SetValue("Action", value);
    }
    public static class ModelActionContainerLogic {
        public static void AfterConstruction(object container) { }
    }
    public static class ModelChoiceActionItemChildItemsDisplayStyleDomainLogic {
        public static object Get_ChildItemsDisplayStyle(object item) => ItemsDisplayStyle.List;
    }
    /// <summary>A creatable item stands for the business class of the same Id.</summary>
    public static class ModelCreatableItemLogic {
        public static object Get_ModelClass(object item) => Items<IModelClass>(Child(Application(item), "BOModel")).FirstOrDefault(c => Id(c) == Id(item));
        public static void Set_ModelClass(object item, IModelClass value) => (item as ModelNode)?.SetValue("ModelClass", value);
        public static object Get_Caption(object item) => Value<string>(Value<IModelClass>(item, "ModelClass"), "Caption") ?? Caption(Id(item));
        public static object Get_ImageName(object item) => Value<string>(Value<IModelClass>(item, "ModelClass"), "ImageName");
    }
    public static class ModelDetailViewDefaultFocusedItemLogic {
        public static object Get_DefaultFocusedItem(object view) => Items<IModelViewItem>(Child(view, "Items")).FirstOrDefault();
    }
    public static class ModelListViewFilterItemLogic {
        public static object Get_TargetType(object item) => FindType(Id(Value<IModelClass>(Ancestor<IModelListView>(item), "ModelClass")));
    }
    /// <summary>A navigation item shows the view it names (its View value).</summary>
    public static class ModelNavigationItemDomainLogic {
        public static object Get_Caption(object item) => Value<string>(Value<IModelView>(item, "View"), "Caption") ?? Caption(Id(item));
        public static object Get_ImageName(object item) => Value<string>(Value<IModelView>(item, "View"), "ImageName");
    }
    public static class ModelNavigationItemsDomainLogic {
        /// <summary>Every navigation item below the node, depth first.</summary>
        public static object Get_AllItems(object node) => List(AllItems(node));
        static IEnumerable<IModelNavigationItem> AllItems(object node) =>
            Items<IModelNavigationItem>(Child(node, "Items") ?? node as ModelNode).SelectMany(item => new[] { item }.Concat(AllItems(item)));
        public static object Get_StartupNavigationItem(object node) => AllItems(node).FirstOrDefault();
    }
    public static class ModelPropertyEditorLinkViewDomainLogic {
        public static object Get_LinkViews(object item) => List(Views<IModelListView>(item));
        public static object Get_LinkView(object item) => null;
    }
}

namespace DevExpress.ExpressApp.Win.SystemModule {
    public static class MaskSettingsLogic {
        public static object Get_MaskSettings(object node) => null;
    }
    public static class ModelApplicationOptionsSkinSelectorLogic {
        /// <summary>
        /// This stub always offers an empty list of skins, so nothing can be picked from it; the
        /// vendor's Windows Forms module lists the names of the skins registered with its skin
        /// manager.
        /// </summary>
        public static object Get_Skins(object options) => new List<string>();
        public static object Get_Skin(object options) => null;
    }
    public static class ModelApplicationOptionsSkinPaletteLogic {
        public static object Get_Palettes(object options) => new List<string>();
    }
    public static class ModelPrintingSettingsDomainLogic {
        public static object Get_Margins() => new Margins();
    }
    public static class ModelWinLayoutGroupLogic {
        public static object Get_GroupStyle(object group) => GroupStyle.Default;
        public static object Get_TextAlignMode(object group) => TextAlignModeGroup.UseParentOptions;
    }
    public static class WinLayoutItemLogic {
        public static object Get_TextAlignMode(object item) => TextAlignModeItem.UseParentOptions;
    }
    /// <summary>A detail view's layout settings follow the application's layout manager options of the same names.</summary>
    public static class WinLayoutManagerDetailViewOptionsLogic {
        static ModelNode LayoutOptions(object node) => Child(Child(Application(node), "Options"), "LayoutManagerOptions");
        public static object Get_ItemToItemVerticalDistance(object node) => Value<int>(LayoutOptions(node), "ItemToItemVerticalDistance");
        public static object Get_ItemToItemHorizontalDistance(object node) => Value<int>(LayoutOptions(node), "ItemToItemHorizontalDistance");
        public static object Get_ItemToBorderVerticalDistance(object node) => Value<int>(LayoutOptions(node), "ItemToBorderVerticalDistance");
        public static object Get_ItemToBorderHorizontalDistance(object node) => Value<int>(LayoutOptions(node), "ItemToBorderHorizontalDistance");
        public static object Get_InvisibleGroupVerticalDistance(object node) => Value<int>(LayoutOptions(node), "InvisibleGroupVerticalDistance");
        public static object Get_ItemToTabBorderDistance(object node) => Value<int>(LayoutOptions(node), "ItemToTabBorderDistance");
        public static object Get_TextToControlDistance(object node) => Value<int>(LayoutOptions(node), "TextToControlDistance");
        public static object Get_TextAlignModeItem(object node) => Value<TextAlignModeItem>(LayoutOptions(node), "TextAlignModeItem");
        public static object Get_TextAlignModeGroup(object node) => Value<TextAlignModeGroup>(LayoutOptions(node), "TextAlignModeGroup");
    }
    public class ModelLayoutGroupHighlightOptionsVisibilityCalculator { }
    public static class ModelOptionsWinForSkin {
        public static void BeforeSet_FormStyle(object options, DevExpress.XtraBars.Ribbon.RibbonFormStyle value) { }
    }
}

namespace DevExpress.ExpressApp.Win {
    public class ModelOptionsTabbedMdiLayoutDomainLogic {
        public static void BeforeSet_RestoreTabbedMdiLayout(object options, bool value) { }
    }
}

namespace DevExpress.ExpressApp.Validation {
    /// <summary>A rule's default name is its node Id; the checks before a value is set have nothing to refuse here.</summary>
    public static class RuleBasePropertiesLogic {
        public static object Get_Name(object rule) => Id(rule);
        public static void BeforeSet_TargetType(object rule, Type value) { }
    }
    public static class RuleCollectionPropertyPropertiesLogic {
        public static void BeforeSet_TargetCollectionPropertyName(object rule, string value) { }
    }
    public static class RulePropertyValuePropertiesLogic {
        public static void BeforeSet_TargetPropertyName(object rule, string value) { }
    }
    public static class RuleRangePropertiesLogic {
        public static void BeforeSet_MinimumValueExpression(object rule, string value) { }
        public static void BeforeSet_MaximumValueExpression(object rule, string value) { }
    }
    public static class RuleValueComparisonPropertiesLogic {
        public static void BeforeSet_RightOperandExpression(object rule, string value) { }
    }
    public class RuleObjectExistsPropertiesLogic {
        /// <summary>The objects looked for are, unless set, of the rule's target type.</summary>
        public static object Get_LooksFor(object rule) => Value<Type>(rule, "TargetType");
    }
}

namespace DevExpress.ExpressApp.ConditionalAppearance {
    /// <summary>An appearance rule declared in the model belongs to the class it sits under.</summary>
    public static class ModelAppearanceRuleLogic {
        public static Type Get_DeclaringType(object rule) => FindType(Id(Ancestor<IModelClass>(rule)));
        public static string Get_AppearanceItemType(object rule) => null;
        public static string Get_Context(object rule) => null;
        public static IEnumerable<string> Get_MethodNames(object rule) => Enumerable.Empty<string>();
    }
}

namespace DevExpress.ExpressApp.FileAttachments.Win {
    /// <summary>A file dialog filter: "Caption|*.a;*.b" for each filter, joined by '|'.</summary>
    public static class FileTypeFiltersLogic {
        public static object Get_FileTypesFilter(object filters) =>
            string.Join("|", Items<IModelFileTypeFilter>(filters).Select(f => Value<string>(f, "Caption") + "|" + string.Join(";", Items<IModelFileTypeFilterExtension>(Child(f, "Extension")).Select(e => Value<string>(e, "Extension")))));
    }
    public static class ModelFileTypeFilterLogic {
        public static object Get_Caption(object filter) => Caption(Id(filter));
    }
    public static class ModelOptionsFileAttachmentLogic {
        public static object Get_DefaultDirectory() => Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments);
    }
}

namespace DevExpress.ExpressApp.Security {
    public static class ModelActionContainerCaptionDomainLogic {
        public static object Get_Caption(object container) => Caption(Id(container));
    }
    /// <summary>The Ids of the navigation items from the top down to this one, joined by '/'.</summary>
    public static class ModelNavigationItemPathDomainLogic {
        public static object Get_ItemPath(object item) {
            var ids = new List<string>();
            for(ModelNode node = item as ModelNode; node != null; node = node.Parent)
                if(node is IModelNavigationItem) ids.Insert(0, node.Id);
            return string.Join("/", ids);
        }
    }
}

namespace DevExpress.ExpressApp.Dashboards {
    public static class ModelDashboardNavigationItemDomainLogic {
        public static object Get_View(object item) => Views<IModelView>(item).FirstOrDefault(v => Id(v) == Id(item));
    }
}

namespace DevExpress.ExpressApp.Kpi {
    public class ModelKpiDashboardViewItemLogic {
        public static object Get_View(object item) => Views<IModelView>(item).FirstOrDefault(v => Id(v) == Id(item));
        public static object Get_Criteria(object item) => null;
    }
}

namespace DevExpress.ExpressApp.PivotChart {
    public static class ModelMemberPivotChartVisibilityLogic {
        public static object Get_IsVisibleInAnalysis(object member) => true;
    }
}

namespace DevExpress.ExpressApp.ViewVariantsModule {
    /// <summary>A variant shows the view it names (its View value).</summary>
    public static class ModelVariantLogic {
        public static object Get_Caption(object variant) => Value<string>(Value<IModelView>(variant, "View"), "Caption") ?? Caption(Id(variant));
        public static object Get_Views(object variant) => List(Views<IModelView>(variant));
    }
}
