// Stand-in for the vendor framework (DevExpress XAF): frames, windows and the controllers that act on their views.
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Utils;

namespace DevExpress.ExpressApp {
    /// <summary>
    /// Frames own controllers and move them between views, and each controller turns itself on or
    /// off from its Active list. Registering a controller gives it the frame and re-checks whether
    /// it should be activated, which needs every Active entry true and IsReady. SetView clears the
    /// old view from every view controller, with the old view still reachable during OnDeactivated.
    /// It then hands over the new view and rebuilds the ViewType, ObjectType, ViewId and
    /// ViewNesting entries. Selection changes and object-space changes, commits and reloads refresh
    /// action state. In this stub a frame's Dispose only deactivates its controllers and does not
    /// dispose them. Window.Close stops if the view refuses to close, and otherwise raises Closing,
    /// closes the view, raises Closed and disposes the window.
    /// </summary>
    public enum WindowType { Any, Main, Child }

    public enum TemplateContext { Undefined, ApplicationWindow, View, PopupWindow, LookupWindow, NestedFrame }

    /// <summary>Shows a view and owns the controllers made for it; SetView deactivates the controllers, changes the view and lets them activate again.</summary>
    public class Frame : IDisposable {
        readonly List<Controller> controllers = new();

        public Frame(XafApplication application, TemplateContext context, IEnumerable<Controller> controllers) {
            Application = application;
            Context = context;
            foreach (var c in controllers ?? []) RegisterController(c);
        }

        public XafApplication Application { get; }
        public TemplateContext Context { get; }
        public View View { get; private set; }
        public IReadOnlyList<Controller> Controllers => controllers;
        public bool IsDisposed { get; private set; }

        public event EventHandler<ViewChangingEventArgs> ViewChanging;
        public event EventHandler<ViewChangedEventArgs> ViewChanged;
        public event EventHandler Disposed;

        public void RegisterController(Controller controller) {
            controllers.Add(controller);
            controller.SetFrame(this);
        }

        public T GetController<T>() where T : Controller => controllers.OfType<T>().FirstOrDefault();

        public Controller GetController(Type controllerType) => controllers.FirstOrDefault(controllerType.IsInstanceOfType);

        public IEnumerable<ActionBase> Actions => controllers.SelectMany(c => c.Actions);

        public virtual void SetView(View view) {
            ViewChanging?.Invoke(this, new ViewChangingEventArgs(view));
            foreach (var c in controllers.OfType<ViewController>()) c.SetView(null);
            var old = View;
            View = view;
            foreach (var c in controllers.OfType<ViewController>()) c.SetView(view);
            foreach (var c in controllers.OfType<WindowController>()) c.UpdateActionsState();
            ViewChanged?.Invoke(this, new ViewChangedEventArgs(old, view));
        }

        public void Dispose() {
            if (IsDisposed) return;
            IsDisposed = true;
            foreach (var c in controllers.OfType<ViewController>()) c.SetView(null);
            foreach (var c in controllers) c.Active["FrameDisposed"] = false;
            Disposed?.Invoke(this, EventArgs.Empty);
        }
    }

    public sealed class ViewChangingEventArgs : EventArgs {
        public ViewChangingEventArgs(View view) { View = view; }
        public View View { get; }
    }

    public sealed class ViewChangedEventArgs : EventArgs {
        public ViewChangedEventArgs(View oldView, View view) { OldView = oldView; View = view; }
        public View OldView { get; }
        public View View { get; }
    }

    /// <summary>A frame the shell shows as a window: the main window or a child (popup, detail) window.</summary>
    public class Window : Frame {
        public Window(XafApplication application, TemplateContext context, IEnumerable<Controller> controllers, bool isMain)
            : base(application, context, null) {
            IsMain = isMain;
            foreach (var c in controllers ?? []) RegisterController(c);
        }

        public bool IsMain { get; }
        object template;

        /// <summary>The shell's form of the window.</summary>
        public object Template {
            get => template;
            set {
                if (ReferenceEquals(template, value)) return;
                template = value;
                TemplateChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public event EventHandler TemplateChanged;

        public event EventHandler Closing;
        public event EventHandler Closed;

        public bool Close() {
            if (View != null && !View.CanClose()) return false;
            Closing?.Invoke(this, EventArgs.Empty);
            View?.Close();
            Closed?.Invoke(this, EventArgs.Empty);
            Dispose();
            return true;
        }
    }

    /// <summary>
    /// Adds actions and behaviour to a frame. It is active while every item of <see cref="Active"/> is true; on becoming
    /// active OnActivated runs, on becoming inactive OnDeactivated.
    /// </summary>
    public abstract class Controller : IDisposable {
        readonly List<ActionBase> actions = new();
        bool isActivated;

        protected Controller() {
            Active.ResultValueChanged += (s, e) => UpdateActivation();
        }

        public string Name => GetType().FullName;
        public Frame Frame { get; private set; }
        public XafApplication Application => Frame?.Application;
        public BoolList Active { get; } = new(true);
        public IReadOnlyList<ActionBase> Actions => actions;

        public event EventHandler Activated;
        public event EventHandler Deactivated;
        public event EventHandler FrameAssigned;

        internal void RegisterAction(ActionBase action) => actions.Add(action);

        internal void SetFrame(Frame frame) {
            Frame = frame;
            OnFrameAssigned();
            FrameAssigned?.Invoke(this, EventArgs.Empty);
            UpdateActivation();
        }

        protected virtual void OnFrameAssigned() { }
        protected virtual void OnActivated() { }
        protected virtual void OnDeactivated() { }

        /// <summary>Whether the frame, view and target settings let the controller act now.</summary>
        protected virtual bool IsReady => Frame != null;

        /// <summary>Whether OnActivated ran and OnDeactivated has not run since (the actions are shown only then).</summary>
        public bool IsActivated => isActivated;

        internal void UpdateActivation() {
            bool shouldBeActive = Active.ResultValue && IsReady;
            if (shouldBeActive && !isActivated) {
                isActivated = true;
                OnActivated();
                Activated?.Invoke(this, EventArgs.Empty);
            } else if (!shouldBeActive && isActivated) {
                isActivated = false;
                OnDeactivated();
                Deactivated?.Invoke(this, EventArgs.Empty);
            }
            UpdateActionsState();
        }

        internal void UpdateActionsState() {
            foreach (var a in actions) a.UpdateState();
        }

        public void Dispose() {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool disposing) {
            if (!disposing) return;
            Active["Disposed"] = false;
            foreach (var a in actions) a.Dispose();
        }
    }

    /// <summary>A controller of a window; TargetWindowType chooses main or child windows.</summary>
    public class WindowController : Controller {
        WindowType targetWindowType = WindowType.Any;

        public WindowType TargetWindowType {
            get => targetWindowType;
            set { targetWindowType = value; UpdateWindowActivity(); }
        }

        public Window Window => Frame as Window;

        internal void UpdateWindowActivity() {
            if (Frame is null) return;
            bool fits = TargetWindowType == WindowType.Any
                || (Window is { } w && (TargetWindowType == WindowType.Main) == w.IsMain);
            Active["WindowType"] = fits;
            UpdateActivation();
        }

        protected override void OnFrameAssigned() {
            base.OnFrameAssigned();
            UpdateWindowActivity();
        }
    }

    /// <summary>A controller of a frame's view; it is active while the view fits TargetViewType, TargetObjectType, TargetViewId and TargetViewNesting.</summary>
    public class ViewController : Controller {
        ViewType targetViewType = ViewType.Any;
        Type targetObjectType;
        string targetViewId;
        Nesting targetViewNesting = Nesting.Any;

        public View View { get; private set; }
        public IObjectSpace ObjectSpace => View?.ObjectSpace;

        public ViewType TargetViewType { get => targetViewType; set { targetViewType = value; UpdateViewFit(); } }
        public Type TargetObjectType { get => targetObjectType; set { targetObjectType = value; UpdateViewFit(); } }
        /// <summary>View ids separated by ';' (empty: any view).</summary>
        public string TargetViewId { get => targetViewId; set { targetViewId = value; UpdateViewFit(); } }
        public Nesting TargetViewNesting { get => targetViewNesting; set { targetViewNesting = value; UpdateViewFit(); } }

        protected virtual Type RequiredViewType => typeof(View);

        protected override bool IsReady => base.IsReady && View != null && !detaching;

        bool detaching;

        internal void SetView(View view) {
            if (View != null) {
                View.ControlsCreated -= View_ControlsCreated;
                View.SelectionChanged -= View_SelectionChanged;
                if (View.ObjectSpace is { } oldSpace) { oldSpace.ObjectChanged -= ObjectSpace_Changed; oldSpace.Committed -= ObjectSpace_Changed; oldSpace.Reloaded -= ObjectSpace_Changed; }
            }
            if (view is null) {
                // OnDeactivated still sees the view and its object space (controllers unhook from them there).
                detaching = true;
                try { UpdateActivation(); } finally { detaching = false; }
                View = null;
                return;
            }
            View = view;
            View.ControlsCreated += View_ControlsCreated;
            View.SelectionChanged += View_SelectionChanged;
            // A change of the objects (e.g. a status an action's TargetObjectsCriteria reads) updates the actions' state.
            if (view.ObjectSpace is { } space) { space.ObjectChanged += ObjectSpace_Changed; space.Committed += ObjectSpace_Changed; space.Reloaded += ObjectSpace_Changed; }
            UpdateViewFit();
            if (Active.ResultValue && view.IsControlsCreated) OnViewControlsCreated();
        }

        void View_ControlsCreated(object sender, EventArgs e) {
            if (Active.ResultValue) OnViewControlsCreated();
        }

        void View_SelectionChanged(object sender, EventArgs e) => UpdateActionsState();

        void ObjectSpace_Changed(object sender, EventArgs e) => UpdateActionsState();

        protected virtual void OnViewControlsCreated() { }

        void UpdateViewFit() {
            if (View is null) return;
            var fit = new (string Key, bool Value)[] {
                ("ViewType", RequiredViewType.IsInstanceOfType(View) && TargetViewType switch {
                    ViewType.DetailView => View is DetailView,
                    ViewType.ListView => View is ListView,
                    _ => true
                }),
                ("ObjectType", TargetObjectType is null || (View is ObjectView ov && ov.ObjectTypeInfo != null && TargetObjectType.IsAssignableFrom(ov.ObjectTypeInfo.Type))),
                ("ViewId", string.IsNullOrEmpty(TargetViewId) || TargetViewId.Split(';').Select(s => s.Trim()).Contains(View.Id)),
                ("ViewNesting", TargetViewNesting == Nesting.Any || (TargetViewNesting == Nesting.Root) == View.IsRoot)
            };
            // What no longer fits is set first, so the controller is never active for a moment on a view it does not fit.
            foreach (var (key, value) in fit.OrderBy(f => f.Value)) Active[key] = value;
            UpdateActivation();
        }
    }

    public class ViewController<ViewType> : ViewController where ViewType : View {
        public new ViewType View => (ViewType)base.View;
        protected override Type RequiredViewType => typeof(ViewType);
    }

    /// <summary>A view controller for views of objects of ObjectType.</summary>
    public class ObjectViewController<ViewType, ObjectType> : ViewController<ViewType> where ViewType : ObjectView {
        public ObjectViewController() { TargetObjectType = typeof(ObjectType); }

        public ObjectType ViewCurrentObject => View?.CurrentObject is ObjectType o ? o : default;
    }
}
