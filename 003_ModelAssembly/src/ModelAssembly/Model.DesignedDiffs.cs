/*
 * ModelMember gets the settings that other framework modules add through their model interfaces: a
 * file type filter child node, a rich text storage format, pivot analysis visibility, a tooltip
 * title and icon, and a mask settings string. Each scalar property reads and writes a named slot
 * through GetValue and SetValue. Each name matches a value that InitializeNodeInfo registers under
 * the same string, and that registration is where the defaults for IsVisibleInAnalysis,
 * ToolTipTitle, ToolTipIconType and MaskSettings come from.
 */
using System;
using DevExpress.ExpressApp.Utils;
namespace ModelAssembly {
    public partial class ModelMember : DevExpress.ExpressApp.FileAttachments.Win.IModelCommonFileTypeFilters, DevExpress.ExpressApp.Office.IModelRichTextFormatSettings, DevExpress.ExpressApp.PivotChart.IModelMemberPivotChartVisibility, DevExpress.ExpressApp.Model.IModelToolTipOptions, DevExpress.ExpressApp.Win.SystemModule.IModelMaskSettings {
        [System.ComponentModel.Description("Provides access to the Application Model‘s FileTypeFilters node.")]
        public DevExpress.ExpressApp.FileAttachments.Win.IModelFileTypeFilters FileTypeFilters {
            // FileTypeFilters is registered with AddChildInfo rather than AddValueInfo, so it is
            // read through the node's string indexer as a child node and cast to the filter
            // interface rather than fetched with GetValue, and it has no setter.
            get { return ((DevExpress.ExpressApp.FileAttachments.Win.IModelFileTypeFilters)(this["FileTypeFilters"])); }
        }
        [System.ComponentModel.Description("Specifies the document format that is stored in the database and used by the Rich Text Property Editor.")]
        [System.ComponentModel.Category("RichEdit Settings")]
        public DevExpress.ExpressApp.Office.DocumentStorageFormat DocumentStorageFormat {
            // No default is registered for DocumentStorageFormat in InitializeNodeInfo, unlike the
            // other values in this part of the class, so a read before any write gets whatever
            // GetValue yields for an unset value.
            get { return GetValue<DevExpress.ExpressApp.Office.DocumentStorageFormat>("DocumentStorageFormat"); }
            set { SetValue<DevExpress.ExpressApp.Office.DocumentStorageFormat>("DocumentStorageFormat", value); }
        }
        [System.ComponentModel.Description("Indicates whether the property is available for configuring data in the pivot grid.")]
        [System.ComponentModel.Category("Behavior")]
        public bool IsVisibleInAnalysis {
            get { return GetValue<bool>("IsVisibleInAnalysis"); }
            set { SetValue<bool>("IsVisibleInAnalysis", value); }
        }
        [System.ComponentModel.Description("Specifies the title of the tooltip. Has effect in Windows Forms applications only.")]
        [System.ComponentModel.Localizable(true)]
        [System.ComponentModel.DefaultValue("")]
        public string ToolTipTitle {
            get { return GetValue<string>("ToolTipTitle"); }
            set { SetValue<string>("ToolTipTitle", value); }
        }
        /// <summary>
        /// The DefaultValue attributes on ToolTipTitle and ToolTipIconType mirror the constants
        /// string.Empty and ToolTipIconType.None that InitializeNodeInfo registers, so keep each
        /// pair in step if either default changes.
        /// </summary>
        [System.ComponentModel.Description("Specifies the tooltip icon. Has effect in Windows Forms applications only.")]
        [System.ComponentModel.DefaultValue(DevExpress.Persistent.Base.ToolTipIconType.None)]
        public DevExpress.Persistent.Base.ToolTipIconType ToolTipIconType {
            get { return GetValue<DevExpress.Persistent.Base.ToolTipIconType>("ToolTipIconType"); }
            set { SetValue<DevExpress.Persistent.Base.ToolTipIconType>("ToolTipIconType", value); }
        }
        /// <summary>
        /// The Editor and TypeConverter attributes name their types as assembly-qualified strings,
        /// so they are resolved by name at design time. The converter string must stay identical to
        /// the one passed to AddValueInfo for MaskSettings.
        /// </summary>
        [System.ComponentModel.Category("Format")]
        [System.ComponentModel.Localizable(true)]
        [System.ComponentModel.Editor("DevExpress.ExpressApp.Win.Core.ModelEditor.MaskModelEditorControl, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", typeof(System.Drawing.Design.UITypeEditor))]
        [System.ComponentModel.TypeConverter("DevExpress.ExpressApp.Win.SystemModule.MaskSettingsTypeConverter, DevExpress.ExpressApp.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a")]
        public string MaskSettings {
            get { return GetValue<string>("MaskSettings"); }
            set { SetValue<string>("MaskSettings", value); }
        }
    }
}
