using System;
using System.Collections.Generic;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Chart;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Utils;
using System.ComponentModel;
using DevExpress.ExpressApp.Chart.Win;

public class ModelChartSettings : ModelNode, IModelChartSettings, IModelNode, ISettingsProvider, ICustomizationEnabledProvider {
    public static ModelNode Create(ModelNodeInfo nodeInfo, string nodeId) {
        return new ModelChartSettings(nodeInfo, nodeId);
    }
    public static void InitializeNodeInfo(ModelNodeInfo nodeInfo) {
        nodeInfo.AddValueInfo("Settings", typeof(String), true, false, "", "");
        nodeInfo.AddValueInfo("CustomizationEnabled", typeof(Boolean), false, false, "", "");
        nodeInfo.AddDefaultValue("CustomizationEnabled", true);
    }

    public ModelChartSettings(ModelNodeInfo nodeInfo, string nodeId) : base(nodeInfo, nodeId) {
    }

    /// <summary>Provides access to the settings of the charting List Editor used by a List View, editable using the Chart Designer.
    /// </summary>
    [Description("Provides access to the settings of the charting List Editor used by a List View, editable using the Chart Designer.")]
    [EditorAttribute("DevExpress.ExpressApp.Chart.Win.ChartSettingsEditor, DevExpress.ExpressApp.Chart.Win.v24.2, Version=24.2.14.0, Culture=neutral, PublicKeyToken=b88d1754d700e49a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [Localizable(true)]
    [Category("Appearance")]
    public String Settings { 
        get { return GetValue<String>("Settings"); }
        set { SetValue<String>("Settings", value); }
    }
    /// <summary>Indicates whether end-users can customize charts settings in Windows Forms applications, via the context menu’s Invoke Wizard and Clear Settings Actions.
    /// </summary>
    [Description("Indicates whether end-users can customize charts settings in Windows Forms applications, via the context menu’s Invoke Wizard and Clear Settings Actions.")]
    [DefaultValue(true)]
    [Category("Behavior")]
    public Boolean CustomizationEnabled { 
        get { return GetValue<Boolean>("CustomizationEnabled"); }
        set { SetValue<Boolean>("CustomizationEnabled", value); }
    }
}
