// Stand-in for the vendor framework (DevExpress XAF): modules, the application that sets them up, makes object spaces, views and frames, and the show-view strategy the shell provides.
using System.Globalization;
using System.Reflection;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.Updating;

namespace DevExpress.ExpressApp {
    /// <summary>A part of the application: the business types and controllers of its assembly, the modules it needs, its database updaters.</summary>
    public class ModuleBase {
        public List<Type> AdditionalExportedTypes { get; } = new();
        public List<Type> RequiredModuleTypes { get; } = new();
        public List<Type> AdditionalControllerTypes { get; } = new();
        public XafApplication Application { get; private set; }
        public ApplicationModulesManager ModuleManager { get; internal set; }
        public virtual string Name => GetType().Name;
        public Version Version => GetType().Assembly.GetName().Version;

        public virtual void Setup(XafApplication application) => Application = application;
        public virtual void Setup(ApplicationModulesManager moduleManager) => ModuleManager = moduleManager;
        public virtual void ExtendModelInterfaces(ModelInterfaceExtenders extenders) { }
        public virtual void CustomizeTypesInfo(ITypesInfo typesInfo) { }
        public virtual IEnumerable<ModuleUpdater> GetModuleUpdaters(IObjectSpace objectSpace, Version versionFromDB) => ModuleUpdater.EmptyModuleUpdaters;

        /// <summary>The framework modules live in the stand-in's assembly, so only a module of its own assembly is scanned.</summary>
        protected virtual bool ScansOwnAssembly => GetType().Assembly != typeof(ModuleBase).Assembly;

        /// <summary>The non-abstract controllers with a public parameterless constructor in the module's assembly, plus AdditionalControllerTypes.</summary>
        public virtual IEnumerable<Type> GetDeclaredControllerTypes() {
            var own = ScansOwnAssembly ? ExportableTypes().Where(t => typeof(Controller).IsAssignableFrom(t) && t.GetConstructor(Type.EmptyTypes) != null) : [];
            return own.Concat(AdditionalControllerTypes).Distinct();
        }

        /// <summary>The business classes of the module's assembly (persistent or [DomainComponent]) plus AdditionalExportedTypes.</summary>
        public virtual IEnumerable<Type> GetExportedTypes() {
            var own = ScansOwnAssembly ? ExportableTypes().Where(t => typeof(global::DevExpress.Xpo.PersistentBase).IsAssignableFrom(t) || t.IsDefined(typeof(DomainComponentAttribute), true)) : [];
            return own.Concat(AdditionalExportedTypes).Distinct();
        }

        IEnumerable<Type> ExportableTypes() {
            Type[] types;
            try { types = GetType().Assembly.GetTypes(); } catch (ReflectionTypeLoadException e) { types = e.Types.Where(t => t != null).ToArray(); }
            return types.Where(t => t.IsClass && !t.IsAbstract && (t.IsPublic || t.IsNestedPublic) && !t.ContainsGenericParameters);
        }

        public override string ToString() => Name;
    }

    public class ModuleList : List<ModuleBase> {
        public T FindModule<T>() where T : ModuleBase => this.OfType<T>().FirstOrDefault();
        public ModuleBase FindModule(Type moduleType) => this.FirstOrDefault(moduleType.IsInstanceOfType);
        public ModuleBase FindModule(string name) => this.FirstOrDefault(m => m.Name == name);
    }

    /// <summary>Holds the application's modules with every module they require (each type once, required ones first).</summary>
    public class ApplicationModulesManager {
        public ModuleList Modules { get; } = new();

        public void AddModule(ModuleBase module) {
            if (Modules.Any(m => m.GetType() == module.GetType())) return;
            foreach (var required in module.RequiredModuleTypes)
                if (Modules.FindModule(required) is null) AddModule((ModuleBase)Activator.CreateInstance(required));
            Modules.Add(module);
            module.ModuleManager = this;
        }

        /// <summary>The controller types of the modules; a controller another module derives from is replaced by the descendant.</summary>
        public IEnumerable<Type> ControllerTypes {
            get {
                var types = Modules.SelectMany(m => m.GetDeclaredControllerTypes()).Distinct().ToList();
                return types.Where(t => !types.Any(other => other != t && t.IsAssignableFrom(other))).ToList();
            }
        }

        public IEnumerable<Type> ExportedTypes => Modules.SelectMany(m => m.GetExportedTypes()).Distinct();
    }

    public class LogonEventArgs : EventArgs {
        public LogonEventArgs(object logonParameters) { LogonParameters = logonParameters; }
        public object LogonParameters { get; }
    }

    public enum TargetWindow { Default, Current, NewWindow, NewModalWindow }

    /// <summary>What an action asks the shell to show after it ran.</summary>
    public class ShowViewParameters {
        public View CreatedView { get; set; }
        public TargetWindow TargetWindow { get; set; } = TargetWindow.Default;
        public TemplateContext Context { get; set; } = TemplateContext.Undefined;
        public List<Controller> Controllers { get; } = new();
    }

    public enum InformationType { Info, Success, Warning, Error }

    public enum InformationPosition { Top, Bottom, Left, Right }

    public class MessageOptions {
        public string Message { get; set; }
        public InformationType Type { get; set; } = InformationType.Info;
        public int Duration { get; set; } = 3000;
        public InformationPosition Position { get; set; } = InformationPosition.Bottom;
    }

    /// <summary>How the shell shows views and messages (the Windows shell gives its own).</summary>
    public abstract class ShowViewStrategyBase {
        protected ShowViewStrategyBase(XafApplication application) { Application = application; }
        public XafApplication Application { get; }

        public abstract void ShowMessage(MessageOptions options);

        public void ShowMessage(string message, InformationType type = InformationType.Info, int displayInterval = 3000, InformationPosition position = InformationPosition.Bottom) =>
            ShowMessage(new MessageOptions { Message = message, Type = type, Duration = displayInterval, Position = position });

        public abstract void ShowView(ShowViewParameters parameters, Frame sourceFrame);

        /// <summary>Shows the view in a popup window; okDelegate runs when the user accepts it.</summary>
        public abstract void ShowViewInPopupWindow(View view, Action okDelegate = null, Action cancelDelegate = null);

        /// <summary>Shows the view in a new window of its own.</summary>
        public void ShowViewFromCommonView(View view, Frame sourceFrame = null, Actions.ActionBase sourceAction = null) =>
            ShowView(new ShowViewParameters { CreatedView = view, TargetWindow = TargetWindow.NewWindow }, sourceFrame);

        /// <summary>Shows a report bound to its data (the report preview).</summary>
        public virtual void ShowReportPreview(global::DevExpress.XtraReports.UI.XtraReport report) =>
            throw new NotSupportedException("This shell has no report preview.");
    }

    /// <summary>
    /// The application: its modules (Setup runs their Setup and type customisation), the object space providers
    /// (one for persistent types, one for the others), the security, the services, and the factory of views,
    /// frames, windows and controllers. The shell (Windows) derives from it and shows what it makes.
    /// </summary>
    public class XafApplication : IDisposable {
        readonly ApplicationModulesManager modulesManager = new();

        public string ApplicationName { get; set; }
        public ModuleList Modules => modulesManager.Modules;
        public ApplicationModulesManager ModulesManager => modulesManager;
        public ISecurityStrategyBase Security { get; set; }
        public IServiceProvider ServiceProvider { get; set; }
        public ShowViewStrategyBase ShowViewStrategy { get; set; }
        public List<IObjectSpaceProvider> ObjectSpaceProviders { get; } = new();
        public IObjectSpaceProvider ObjectSpaceProvider => ObjectSpaceProviders.FirstOrDefault();
        public ITypesInfo TypesInfo => XafTypesInfo.Instance;
        public ModelInterfaceExtenders ModelInterfaceExtenders { get; } = new();
        public Window MainWindow { get; protected set; }
        public bool IsSetupComplete { get; private set; }

        public event EventHandler<LogonEventArgs> LoggingOn;
        public event EventHandler<LogonEventArgs> LoggedOn;
        public event EventHandler LoggedOff;
        public event EventHandler SetupComplete;
        public event EventHandler<ObjectSpaceCreatedEventArgs> ObjectSpaceCreated;

        /// <summary>Adds a module and the modules it requires.</summary>
        public void AddModule(ModuleBase module) => modulesManager.AddModule(module);

        public virtual void Setup() {
            if (IsSetupComplete) return;
            foreach (var t in modulesManager.ExportedTypes) TypesInfo.RegisterEntity(t);
            foreach (var m in Modules) m.Setup(modulesManager);
            foreach (var m in Modules) m.Setup(this);
            foreach (var m in Modules) m.CustomizeTypesInfo(TypesInfo);
            foreach (var m in Modules) m.ExtendModelInterfaces(ModelInterfaceExtenders);
            IsSetupComplete = true;
            SetupComplete?.Invoke(this, EventArgs.Empty);
        }

        // ---- logon ----

        protected void OnLoggingOn(LogonEventArgs e) => LoggingOn?.Invoke(this, e);

        /// <summary>Called once the security has a user: the modules' LoggedOn handlers run.</summary>
        protected void OnLoggedOn(LogonEventArgs e) => LoggedOn?.Invoke(this, e);

        protected void OnLoggedOff() => LoggedOff?.Invoke(this, EventArgs.Empty);

        public void SetFormattingCulture(string cultureName) {
            var culture = CultureInfo.GetCultureInfo(cultureName);
            CultureInfo.DefaultThreadCurrentCulture = culture;
            Thread.CurrentThread.CurrentCulture = culture;
        }

        // ---- object spaces ----

        public IObjectSpace CreateObjectSpace(Type objectType) {
            var provider = ObjectSpaceProviders.FirstOrDefault(p => p.Handles(objectType))
                ?? throw new InvalidOperationException($"No object space provider keeps {objectType.FullName}.");
            var space = provider.CreateObjectSpace();
            space.ServiceProvider ??= ServiceProvider;
            ObjectSpaceCreated?.Invoke(this, new ObjectSpaceCreatedEventArgs(space));
            return space;
        }

        public IObjectSpace CreateObjectSpace<T>() => CreateObjectSpace(typeof(T));

        // ---- views ----

        public static string GetDetailViewId(Type type) => type.Name + "_DetailView";
        public static string GetListViewId(Type type) => type.Name + "_ListView";

        public DetailView CreateDetailView(IObjectSpace objectSpace, object obj, bool isRoot = true) =>
            CreateDetailView(objectSpace, GetDetailViewId(obj.GetType()), isRoot, obj);

        public virtual DetailView CreateDetailView(IObjectSpace objectSpace, string detailViewId, bool isRoot, object obj) =>
            new DetailView(detailViewId, objectSpace, obj, isRoot, CreatePropertyEditor);

        /// <summary>The editor of a member in a detail view (the shell gives editors that make controls).</summary>
        protected virtual Editors.PropertyEditor CreatePropertyEditor(DC.IMemberInfo member) => new Editors.PropertyEditor(member);

        public virtual CollectionSourceBase CreateCollectionSource(IObjectSpace objectSpace, Type objectType, string listViewId) =>
            new CollectionSource(objectSpace, objectType);

        public virtual ListView CreateListView(string listViewId, CollectionSourceBase collectionSource, bool isRoot) {
            var view = new ListView(listViewId, collectionSource, isRoot);
            view.Editor = CreateListEditor(view);
            return view;
        }

        /// <summary>The editor that shows a list view's objects (the shell gives one; null: none).</summary>
        protected virtual Editors.ListEditor CreateListEditor(ListView view) => null;

        public ListView CreateListView(IObjectSpace objectSpace, Type objectType, bool isRoot) {
            var id = GetListViewId(objectType);
            return CreateListView(id, CreateCollectionSource(objectSpace, objectType, id), isRoot);
        }

        // ---- frames and controllers ----

        /// <summary>A new instance of every controller type the modules declare.</summary>
        public virtual List<Controller> CreateControllers() =>
            modulesManager.ControllerTypes.Select(t => (Controller)Activator.CreateInstance(t)).ToList();

        public T CreateController<T>() where T : Controller, new() => new T();

        public virtual Frame CreateFrame(TemplateContext context) => new Frame(this, context, CreateControllers());

        public virtual Window CreateWindow(TemplateContext context, ICollection<Controller> controllers, bool isMain) =>
            new Window(this, context, controllers ?? CreateControllers(), isMain);

        public virtual void Dispose() {
            foreach (var p in ObjectSpaceProviders) p.Dispose();
        }
    }

    public sealed class ObjectSpaceCreatedEventArgs : EventArgs {
        public ObjectSpaceCreatedEventArgs(IObjectSpace objectSpace) { ObjectSpace = objectSpace; }
        public IObjectSpace ObjectSpace { get; }
    }
}
