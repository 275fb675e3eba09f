// Stand-in for the vendor framework (DevExpress XAF application builder): collects the modules, object space providers, security, services and build steps, and builds the application from them.
using DevExpress.ExpressApp.ReportsV2;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.Win;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Xpo;
using DevExpress.Xpo.DB;
using Microsoft.Extensions.DependencyInjection;

namespace DevExpress.ExpressApp.ApplicationBuilder {
    /// <summary>The modules of the application in the order they are added; each Add* adds one framework module with its options.</summary>
    public class ModuleBuilder<TBuilder> {
        readonly List<Func<ModuleBase>> factories = new();

        public ModuleBuilder<TBuilder> Add<TModule>() where TModule : ModuleBase, new() => Add(() => new TModule());

        public ModuleBuilder<TBuilder> Add(ModuleBase module) => Add(() => module);

        ModuleBuilder<TBuilder> Add(Func<ModuleBase> factory) {
            factories.Add(factory);
            return this;
        }

        ModuleBuilder<TBuilder> Add<TModule>(Action<TModule> configure) where TModule : ModuleBase, new() => Add(() => {
            var module = new TModule();
            configure?.Invoke(module);
            return module;
        });

        public ModuleBuilder<TBuilder> AddCharts() => Add<Chart.ChartModule>();
        public ModuleBuilder<TBuilder> AddCloning() => Add<CloneObject.CloneObjectModule>();
        public ModuleBuilder<TBuilder> AddConditionalAppearance() => Add<ConditionalAppearance.ConditionalAppearanceModule>();
        public ModuleBuilder<TBuilder> AddDashboards(Action<Dashboards.DashboardsOptions> configure = null) =>
            Add<Dashboards.DashboardsModule>(m => configure?.Invoke(m.Options));
        public ModuleBuilder<TBuilder> AddFileAttachments() => Add<FileAttachments.Win.FileAttachmentsWindowsFormsModule>();
        public ModuleBuilder<TBuilder> AddNotifications() => Add<Notifications.NotificationsModule>();
        public ModuleBuilder<TBuilder> AddOffice() => Add<Office.OfficeModule>();
        public ModuleBuilder<TBuilder> AddPivotGrid() => Add<PivotGrid.PivotGridModule>();
        public ModuleBuilder<TBuilder> AddReports(Action<ReportsOptions> configure = null) =>
            Add<ReportsModuleV2>(m => configure?.Invoke(m.Options));
        public ModuleBuilder<TBuilder> AddScheduler() => Add<Scheduler.SchedulerModuleBase>();
        public ModuleBuilder<TBuilder> AddStateMachine(Action<StateMachine.StateMachineOptions> configure = null) =>
            Add<StateMachine.StateMachineModule>(m => configure?.Invoke(m.Options));
        public ModuleBuilder<TBuilder> AddTreeListEditors() => Add<TreeListEditors.TreeListEditorsModuleBase>();
        public ModuleBuilder<TBuilder> AddValidation(Action<Validation.ValidationOptions> configure = null) =>
            Add<Validation.ValidationModule>(m => configure?.Invoke(m.Options));
        public ModuleBuilder<TBuilder> AddViewVariants() => Add<ViewVariantsModule.ViewVariantsModule>();

        internal IEnumerable<ModuleBase> CreateModules() => factories.Select(f => f()).ToList();
    }

    /// <summary>The object space providers, made when the application is built, in the order they are added.</summary>
    public class ObjectSpaceProviderBuilder<TBuilder> {
        readonly List<Func<XafApplication, IObjectSpaceProvider>> factories = new();

        public ObjectSpaceProviderBuilder<TBuilder> AddNonPersistent() {
            factories.Add(app => new NonPersistentObjectSpaceProvider(app.TypesInfo));
            return this;
        }

        /// <summary>Objects of persistent classes in the database of the connection string (the schema is the server's).</summary>
        public ObjectSpaceProviderBuilder<TBuilder> AddXpo(string connectionString) {
            factories.Insert(0, app => new XPObjectSpaceProvider(XpoDefault.GetDataLayer(connectionString, AutoCreateOption.None), app.TypesInfo));
            return this;
        }

        internal bool HasPersistent => factories.Count > 0;
        internal IEnumerable<IObjectSpaceProvider> CreateProviders(XafApplication application) => factories.Select(f => f(application)).ToList();
    }

    /// <summary>The security of the application: the middle-tier mode (logon through the server), password logon and Azure AD options.</summary>
    public class SecurityBuilder<TBuilder> {
        internal Action<MiddleTierSecurityOptions> ConfigureMiddleTier { get; private set; }
        internal bool UsesMiddleTier { get; private set; }
        internal Type LogonParametersType { get; private set; }
        internal AzureADOptions AzureAD { get; private set; }

        public SecurityBuilder<TBuilder> UseMiddleTierMode(Action<MiddleTierSecurityOptions> configure) {
            UsesMiddleTier = true;
            ConfigureMiddleTier = configure;
            return this;
        }

        public SecurityBuilder<TBuilder> AddPasswordAuthentication() {
            LogonParametersType = typeof(AuthenticationStandardLogonParameters);
            return this;
        }

        public SecurityBuilder<TBuilder> AddAzureAD(Action<AzureADOptions> configure) {
            AzureAD = new AzureADOptions();
            configure?.Invoke(AzureAD);
            return this;
        }
    }
}

namespace DevExpress.ExpressApp.Win.ApplicationBuilder {
    using System.Configuration;
    using DevExpress.ExpressApp.ApplicationBuilder;

    /// <summary>
    /// Builds a WinApplication: its type, modules, object space providers (the persistent one from the connection
    /// string named ConnectionString in the program's configuration, or the CYDEVEX_DB environment variable), security,
    /// services and build steps.
    /// </summary>
    public class WinApplicationBuilder {
        /// <summary>The name of the connection string (in the program's configuration) of the persistent object space provider.</summary>
        public const string ConnectionStringName = "ConnectionString";
        /// <summary>The environment variable that replaces the configured connection string (as for the middle-tier server).</summary>
        public const string ConnectionStringVariable = "CYDEVEX_DB";

        Type applicationType = typeof(WinApplication);
        readonly List<Action<WinApplication>> buildSteps = new();

        public ModuleBuilder<WinApplicationBuilder> Modules { get; } = new();
        public ObjectSpaceProviderBuilder<WinApplicationBuilder> ObjectSpaceProviders { get; } = new();
        public SecurityBuilder<WinApplicationBuilder> Security { get; } = new();
        public IServiceCollection Services { get; } = new ServiceCollection();

        public WinApplicationBuilder UseApplication<TApplication>() where TApplication : WinApplication, new() {
            applicationType = typeof(TApplication);
            return this;
        }

        public WinApplicationBuilder AddBuildStep(Action<WinApplication> step) {
            buildSteps.Add(step);
            return this;
        }

        public WinApplication Build() {
            var application = (WinApplication)Activator.CreateInstance(applicationType);
            foreach (var module in Modules.CreateModules()) application.AddModule(module);

            var connectionString = Environment.GetEnvironmentVariable(ConnectionStringVariable) is { Length: > 0 } fromEnvironment
                ? fromEnvironment : ConfigurationManager.ConnectionStrings[ConnectionStringName]?.ConnectionString;
            if (!string.IsNullOrWhiteSpace(connectionString)) ObjectSpaceProviders.AddXpo(connectionString);
            application.ObjectSpaceProviders.AddRange(ObjectSpaceProviders.CreateProviders(application));

            if (Security.UsesMiddleTier)
                application.SecurityFactory = () => MiddleTierClientSecurity.Create(application, Security.ConfigureMiddleTier, Security.LogonParametersType, Security.AzureAD);

            Services.AddSingleton<XafApplication>(application);
            Services.AddSingleton(application.GetType(), application);
            Services.AddSingleton(new UserManager(() => Thread.CurrentPrincipal));
            Services.AddSingleton<IReportStorage>(new ReportStorage(application.CreateObjectSpace));
            Services.AddSingleton(sp => application.ObjectSpaceProvider);
            application.ServiceProvider = Services.BuildServiceProvider();

            foreach (var step in buildSteps) step(application);
            return application;
        }
    }
}

namespace DevExpress.ExpressApp.Design {
    /// <summary>Makes the application for design-time tools.</summary>
    public interface IDesignTimeApplicationFactory {
        XafApplication Create();
    }
}
