// Stand-in for the vendor framework (DevExpress XAF): the database update a server runs at its start (module updaters around the schema update, module versions recorded).
using System.ComponentModel.Design;
using DevExpress.ExpressApp.ReportsV2;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Xpo;

namespace DevExpress.ExpressApp.Updating {
    /// <summary>The version of each module the database was last updated with.</summary>
    [Persistent("ModuleInfo")]
    public class ModuleInfo : BaseObject {
        string name, version, assemblyFileName;
        bool isMain;

        public ModuleInfo(Session session) : base(session) { }

        [Size(254)]
        public string Name { get => name; set => SetPropertyValue(nameof(Name), ref name, value); }

        [Size(64)]
        public string Version { get => version; set => SetPropertyValue(nameof(Version), ref version, value); }

        [Size(254)]
        public string AssemblyFileName { get => assemblyFileName; set => SetPropertyValue(nameof(AssemblyFileName), ref assemblyFileName, value); }

        public bool IsMain { get => isMain; set => SetPropertyValue(nameof(IsMain), ref isMain, value); }
    }

    /// <summary>
    /// Updates the database of an application that has been set up: with one updating object space (no validation;
    /// its ServiceProvider gives UserManager and IReportStorage besides the application's services) every module's
    /// updaters run UpdateDatabaseBeforeUpdateSchema, then the schema is made or extended for the persistent types,
    /// then the updaters run UpdateDatabaseAfterUpdateSchema, and the modules' versions are stored. Each phase is
    /// committed. Running it again on an updated database is what the updaters themselves make harmless.
    /// </summary>
    public class DatabaseUpdater {
        readonly XafApplication application;

        public DatabaseUpdater(XafApplication application) {
            this.application = application ?? throw new ArgumentNullException(nameof(application));
        }

        /// <summary>Sets the application up when it is not yet and updates its database.</summary>
        public static void UpdateDatabase(XafApplication application) => new DatabaseUpdater(application).Update();

        public void Update() {
            application.Setup();
            var provider = application.ObjectSpaceProviders.OfType<XPObjectSpaceProvider>().FirstOrDefault()
                ?? throw new InvalidOperationException("The application has no XPObjectSpaceProvider: there is no database to update.");
            provider.UpdateSchema(typeof(ModuleInfo));
            using var space = (XPObjectSpace)provider.CreateUpdatingObjectSpace(false);
            space.ServiceProvider = Services();
            var stored = space.GetObjects<ModuleInfo>().GroupBy(m => m.Name).ToDictionary(g => g.Key, g => g.First());
            var updaters = new List<ModuleUpdater>();
            foreach (var module in application.Modules) {
                var dbVersion = stored.TryGetValue(module.Name, out var info) && Version.TryParse(info.Version, out var v) ? v : new Version(0, 0, 0, 0);
                updaters.AddRange(module.GetModuleUpdaters(space, dbVersion) ?? []);
            }
            foreach (var updater in updaters) updater.UpdateDatabaseBeforeUpdateSchema();
            space.CommitChanges();
            provider.UpdateSchema();
            foreach (var updater in updaters) updater.UpdateDatabaseAfterUpdateSchema();
            space.CommitChanges();
            foreach (var module in application.Modules) {
                if (!stored.TryGetValue(module.Name, out var info)) info = space.CreateObject<ModuleInfo>();
                info.Name = module.Name;
                info.Version = module.Version?.ToString();
                info.AssemblyFileName = Path.GetFileName(module.GetType().Assembly.Location);
                info.IsMain = module == application.Modules.LastOrDefault();
            }
            space.CommitChanges();
        }

        /// <summary>The application's services, and a UserManager and a report storage where it gives none (the seeds ask for both).</summary>
        IServiceProvider Services() {
            var services = new ServiceContainer(application.ServiceProvider);
            if (application.ServiceProvider?.GetService(typeof(UserManager)) is null)
                services.AddService(typeof(UserManager), new UserManager(() => Thread.CurrentPrincipal));
            if (application.ServiceProvider?.GetService(typeof(IReportStorage)) is null)
                services.AddService(typeof(IReportStorage), new ReportStorage(type => application.CreateObjectSpace(type)));
            return services;
        }
    }
}
