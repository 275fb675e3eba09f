using DevExpress.ExpressApp;

namespace cydevex.Win;

/// <summary>
/// The Windows project's module: its controllers (refresh security cache, SSO init, the remaining
/// column, the status bar full name, the absence calendar colouring) and list editors are found in
/// this assembly; it needs the business module and the Windows system module.
/// </summary>
public sealed class cydevexWinModule : ModuleBase {
    public cydevexWinModule() {
        RequiredModuleTypes.Add(typeof(cydevex.Module.cydevexModule));
        RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.Win.SystemModule.SystemWindowsFormsModule));
    }

    /// <summary>The list editors of the model's views (the application model is not in the repository).</summary>
    public override void Setup(XafApplication application) {
        base.Setup(application);
        if (application is DevExpress.ExpressApp.Win.WinApplication win) {
            win.ListViewEditorTypes["Employee_ListView_Organigram"] = typeof(cydevex.Module.Win.Editors.OrgChart.WinOrgChartListEditor);
            win.ListViewEditorTypes[Editors.Shifts.WinShiftRosterListEditor.RosterListViewId] = typeof(Editors.Shifts.WinShiftRosterListEditor);
            win.ListViewEditorTypes[cydevex.Module.Win.Editors.Odsustva.AbsenceViewsNavigationController.GanttListViewId] = typeof(cydevex.Module.Win.Editors.Odsustva.WinGanttListEditor);
        }
    }
}
