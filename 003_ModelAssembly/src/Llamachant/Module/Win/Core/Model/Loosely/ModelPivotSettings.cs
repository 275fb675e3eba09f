/*
 * Describes pivot grid settings as a model node whose values all live in the node's value store
 * under string keys. InitializeNodeInfo registers each key with its type and, for the booleans, a
 * default; the properties below read and write through GetValue and SetValue with those same keys.
 * The three string values, Settings, LayoutSettings and ChartSettings, get no registered default.
 * The Category attributes group the members as Appearance, Behavior and Diffs Behavior for a
 * property grid.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model.DomainLogics;
using DevExpress.ExpressApp.PivotGrid;

namespace LLamachant.Module.Win.Core.Model.Loosely {
    public class ModelPivotSettings : ModelNode, IModelPivotSettings {
        public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
            return new ModelPivotSettings(nodeInfo, nodeId);
        }
        /// <summary>
        /// Each key, type and default here pairs with the property of the same name below: the
        /// getters and setters look values up by these strings, so renaming a key on one side alone
        /// breaks the pairing, and a default changed here must also change in that property's
        /// DefaultValue attribute.
        /// </summary>
        public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
            // The third flag is true only for the three string values, the same three marked
            // Localizable below.
            nodeInfo.AddValueInfo("Settings", typeof(string), true, false, "", "");
            nodeInfo.AddValueInfo("ShowChart", typeof(bool), false, false, "", "");
            // The cast to object picks the fixed-value overload of AddDefaultValue, as the cast to
            // IModelValueCalculator in ModelListViewFilters picks the calculator one.
            nodeInfo.AddDefaultValue("ShowChart", (object)false);
            nodeInfo.AddValueInfo("ChartDataVertical", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("ChartDataVertical", (object)true);
            // All four totals switches default to false, so each reads false until set on the
            // node.
            nodeInfo.AddValueInfo("ShowRowTotals", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("ShowRowTotals", (object)false);
            nodeInfo.AddValueInfo("ShowRowGrandTotals", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("ShowRowGrandTotals", (object)false);
            nodeInfo.AddValueInfo("ShowColumnTotals", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("ShowColumnTotals", (object)false);
            nodeInfo.AddValueInfo("ShowColumnGrandTotals", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("ShowColumnGrandTotals", (object)false);
            nodeInfo.AddValueInfo("LayoutSettings", typeof(string), true, false, "", "");
            nodeInfo.AddValueInfo("ChartSettings", typeof(string), true, false, "", "");
            nodeInfo.AddValueInfo("CustomizationEnabled", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("CustomizationEnabled", (object)true);
            // AddNewColumns defaults to true and RemoveOldColumns to false; both sit in the Diffs
            // Behavior category below.
            nodeInfo.AddValueInfo("AddNewColumns", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("AddNewColumns", (object)true);
            nodeInfo.AddValueInfo("RemoveOldColumns", typeof(bool), false, false, "", "");
            nodeInfo.AddDefaultValue("RemoveOldColumns", (object)false);
        }
        public ModelPivotSettings(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
        }
        /// <summary>
        /// The editor and its assembly are named by string, so this module compiles without a
        /// reference to the WinForms pivot grid assembly.
        /// </summary>
        [Category("Appearance")]
        [Editor("DevExpress.ExpressApp.PivotGrid.Win.PivotGridSettingsEditor, DevExpress.ExpressApp.PivotGrid.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [Description("")]
        [Localizable(true)]
        public string Settings {
            get { return GetValue<string>("Settings"); }
            set { SetValue<string>("Settings", value); }
        }
        /// <summary>
        /// DefaultValue(false) repeats the default registered in InitializeNodeInfo; the two must
        /// be changed together.
        /// </summary>
        [Category("Appearance")]
        [DefaultValue(false)]
        [Description("")]
        public bool ShowChart {
            get { return GetValue<bool>("ShowChart"); }
            set { SetValue<bool>("ShowChart", value); }
        }
        [Category("Appearance")]
        [DefaultValue(true)]
        [Description("")]
        public bool ChartDataVertical {
            get { return GetValue<bool>("ChartDataVertical"); }
            set { SetValue<bool>("ChartDataVertical", value); }
        }
        [Category("Appearance")]
        [DefaultValue(false)]
        [Description("")]
        public bool ShowRowTotals {
            get { return GetValue<bool>("ShowRowTotals"); }
            set { SetValue<bool>("ShowRowTotals", value); }
        }
        [Category("Appearance")]
        [DefaultValue(false)]
        [Description("")]
        public bool ShowRowGrandTotals {
            get { return GetValue<bool>("ShowRowGrandTotals"); }
            set { SetValue<bool>("ShowRowGrandTotals", value); }
        }
        [Category("Appearance")]
        [DefaultValue(false)]
        [Description("")]
        public bool ShowColumnTotals {
            get { return GetValue<bool>("ShowColumnTotals"); }
            set { SetValue<bool>("ShowColumnTotals", value); }
        }
        [Category("Appearance")]
        [DefaultValue(false)]
        [Description("")]
        public bool ShowColumnGrandTotals {
            get { return GetValue<bool>("ShowColumnGrandTotals"); }
            set { SetValue<bool>("ShowColumnGrandTotals", value); }
        }
        [Category("Appearance")]
        [Description("")]
        [Localizable(true)]
        public string LayoutSettings {
            // Like Settings, LayoutSettings has no registered default and is marked Localizable.
            get { return GetValue<string>("LayoutSettings"); }
            set { SetValue<string>("LayoutSettings", value); }
        }
        [Category("Appearance")]
        [Description("")]
        [Localizable(true)]
        public string ChartSettings {
            get { return GetValue<string>("ChartSettings"); }
            set { SetValue<string>("ChartSettings", value); }
        }
        [Category("Behavior")]
        [DefaultValue(true)]
        [Description("")]
        public bool CustomizationEnabled {
            get { return GetValue<bool>("CustomizationEnabled"); }
            set { SetValue<bool>("CustomizationEnabled", value); }
        }
        /// <summary>
        /// AddNewColumns and RemoveOldColumns share the Diffs Behavior category, and both carry
        /// DefaultValue attributes that mirror the defaults registered above.
        /// </summary>
        [Category("Diffs Behavior")]
        [DefaultValue(true)]
        [Description("")]
        public bool AddNewColumns {
            get { return GetValue<bool>("AddNewColumns"); }
            set { SetValue<bool>("AddNewColumns", value); }
        }
        [Category("Diffs Behavior")]
        [DefaultValue(false)]
        [Description("")]
        public bool RemoveOldColumns {
            get { return GetValue<bool>("RemoveOldColumns"); }
            set { SetValue<bool>("RemoveOldColumns", value); }
        }
    }
}
