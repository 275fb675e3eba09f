/*
 * Defines the application's main XAF module. Its constructor exports base persistent library
 * types, declares the DevExpress and framework modules it depends on, caps dashboard designer rows
 * and registers this assembly's enums. Setup initializes the update script manager and subscribes
 * to logon. At each logon the formatting culture is set to hr-HR and the mail switch is copied
 * from the settings singleton. Database updates run two updaters, the module's own and the
 * script-based one, and pre- and post-update scripts are found by scanning this assembly.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Updating;
using DevExpress.ExpressApp.Xpo;
using LlamachantFramework.UpdateScripts.Interfaces;
using LlamachantFramework.UpdateScripts.Utils;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.ValueManagers;

namespace cydevex.Module {
    public sealed class cydevexModule : ModuleBase, IUpdateScriptProvider {
        public cydevexModule() {
            // Exported types make these library classes part of this application's data model even
            // though they are declared outside it.
            AdditionalExportedTypes.Add(typeof(DevExpress.Persistent.BaseImpl.ModelDifference));
            AdditionalExportedTypes.Add(typeof(DevExpress.Persistent.BaseImpl.ModelDifferenceAspect));
            AdditionalExportedTypes.Add(typeof(DevExpress.Persistent.BaseImpl.BaseObject));
            AdditionalExportedTypes.Add(typeof(DevExpress.Persistent.BaseImpl.AuditDataItemPersistent));
            AdditionalExportedTypes.Add(typeof(DevExpress.Persistent.BaseImpl.AuditedObjectWeakReference));
            AdditionalExportedTypes.Add(typeof(DevExpress.Persistent.BaseImpl.FileData));
            AdditionalExportedTypes.Add(typeof(DevExpress.Persistent.BaseImpl.FileAttachmentBase));
            AdditionalExportedTypes.Add(typeof(DevExpress.Persistent.BaseImpl.Event));
            AdditionalExportedTypes.Add(typeof(DevExpress.Persistent.BaseImpl.Resource));
            AdditionalExportedTypes.Add(typeof(DevExpress.Persistent.BaseImpl.HCategory));
            // Required modules are loaded by XAF along with this module, so their features and
            // types are available to it.
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.SystemModule.SystemModule));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.Security.SecurityModule));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.AuditTrail.AuditTrailModule));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.Chart.ChartModule));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.CloneObject.CloneObjectModule));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.ConditionalAppearance.ConditionalAppearanceModule));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.Dashboards.DashboardsModule));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.Notifications.NotificationsModule));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.Office.OfficeModule));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.PivotGrid.PivotGridModule));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.ReportsV2.ReportsModuleV2));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.Scheduler.SchedulerModuleBase));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.StateMachine.StateMachineModule));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.TreeListEditors.TreeListEditorsModuleBase));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.Validation.ValidationModule));
            RequiredModuleTypes.Add(typeof(DevExpress.ExpressApp.ViewVariantsModule.ViewVariantsModule));
            RequiredModuleTypes.Add(typeof(LlamachantFramework.Module.LlamachantFrameworkModule));
            RequiredModuleTypes.Add(typeof(LlamachantFramework.UpdateScripts.Xpo.LlamachantFrameworkUpdateScriptsModuleXpo));
            RequiredModuleTypes.Add(typeof(LlamachantFramework.AuditTrail.Xpo.LlamachantFrameworkAuditTrailModuleXpo));
            // This static setting limits dashboard designer previews to 1000 records for the whole
            // application, not only for this module.
            DevExpress.ExpressApp.Dashboards.DashboardsModule.DataProvider.TopReturnedRecordsInDesigner = 1000;
            RegisterCustomEnums();
        }

        private static void RegisterCustomEnums() {
            // Scans this module's assembly for enums and registers them with the framework's enum
            // helper.
            EnumProcessingHelper.RegisterEnums(typeof(cydevexModule).Assembly);
        }

        public override void ExtendModelInterfaces(ModelInterfaceExtenders extenders) {
            base.ExtendModelInterfaces(extenders);
            // Each extender adds custom properties to the application model for the given view
            // node type, so those properties can be set in model differences.
            extenders.Add<IModelListView, Code.Editors.IModelListViewOrgChart>();
            extenders.Add<IModelView, Code.ModelExtensions.IModelViewDeviceTarget>();
            extenders.Add<IModelListView, Code.ModelExtensions.IModelListViewMobileLayout>();
        }

        public override IEnumerable<ModuleUpdater> GetModuleUpdaters(IObjectSpace objectSpace, Version versionFromDB) {
            // The module's own updater comes first in the returned array, and the script-based
            // updater, which receives the module set's script manager, comes second.
            ModuleUpdater updater = new DatabaseUpdate.Updater(objectSpace, versionFromDB);
            ModuleUpdater scriptsUpdater = new LlamachantFramework.UpdateScripts.Xpo.DatabaseUpdate.Updater(objectSpace, versionFromDB, UpdateScriptManager.GetInstance(Application.Modules));
            return new ModuleUpdater[] { updater, scriptsUpdater };
        }

        public override void Setup(XafApplication application) {
            base.Setup(application);
            // The null-conditional call skips initialization when no script manager instance is
            // returned.
            UpdateScriptManager.GetInstance(application.Modules)?.Initialize(application);
            application.LoggedOn += Application_LoggedOn;
        }

        private void Application_LoggedOn(object sender, LogonEventArgs e) {
            if (sender is XafApplication application) {
                // The culture is set again at every logon, so number and date formatting follows
                // Croatian conventions regardless of other culture settings.
                application.SetFormattingCulture("hr-HR");
                // The settings are read in a short-lived object space that is disposed once the
                // flag has been copied, so a later change to the setting is picked up at the next
                // logon.
                using (IObjectSpace objectSpace = application.CreateObjectSpace<CYDEVEX_Settings>()) {
                    GlobalValues.ActivatedMailService = CYDEVEX_Settings.GetInstance(objectSpace).ActivateMailFunction;
                }
            }
        }

        public override void CustomizeTypesInfo(ITypesInfo typesInfo) {
            base.CustomizeTypesInfo(typesInfo);
            // Lets the helper adjust type metadata for calculated persistent alias members after
            // the base customization has run.
            CalculatedPersistentAliasHelper.CustomizeTypesInfo(typesInfo);
        }

        public IList<IUpdateScript> GetPreUpdateScripts() {
            // The pre- and post-update lookups differ only in the script type filter, and both
            // scan the executing assembly, which is the one containing this module.
            return UpdateScriptManager.GetInstance(ModuleManager.Modules).FindUpdateScriptsInAssembly(Assembly.GetExecutingAssembly(), IUpdateScriptType.PreUpdate);
        }

        public IList<IUpdateScript> GetPostUpdateScripts() {
            return UpdateScriptManager.GetInstance(ModuleManager.Modules).FindUpdateScriptsInAssembly(Assembly.GetExecutingAssembly(), IUpdateScriptType.PostUpdate);
        }
    }
}
