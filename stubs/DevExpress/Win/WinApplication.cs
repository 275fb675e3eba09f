// Stand-in for the vendor framework (DevExpress XAF for Windows Forms): the Windows application (logon window, main window, the editors it makes) and how it shows views, popups, messages and report previews.
using System.Reflection;
using System.Windows.Forms;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Logging;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.Win.ApplicationBuilder;
using DevExpress.ExpressApp.Win.Editors;
using DevExpress.ExpressApp.Win.Shell;
using DevExpress.Persistent.Base;
using DevExpress.XtraReports.UI;

namespace DevExpress.ExpressApp.Win {
    /// <summary>
    /// The Windows application: Setup makes the security the builder configured, Start shows the logon window (until the
    /// server accepts a user or the user cancels) and then the main window, whose message loop runs until it closes.
    /// </summary>
    public class WinApplication : XafApplication {
        readonly List<WindowForm> openForms = new();
        List<(Type type, Type editor)> defaultListEditors;

        public WinApplication() {
            ShowViewStrategy = new WinShowViewStrategy(this);
            AddModule(new SystemModule.SystemWindowsFormsModule());
            ObjectSpaceCreated += (s, e) => e.ObjectSpace.Committed += (cs, ce) => OnObjectSpaceCommitted((IObjectSpace)cs);
        }

        public static WinApplicationBuilder CreateBuilder() => new();

        internal Func<ISecurityStrategyBase> SecurityFactory { get; set; }

        /// <summary>List editors by list view id (a custom editor for one view of a class; the grid elsewhere).</summary>
        public Dictionary<string, Type> ListViewEditorTypes { get; } = new();

        public string Title => string.IsNullOrEmpty(ApplicationName) ? "cyledor portal" : ApplicationName;

        internal IReadOnlyList<WindowForm> OpenForms => openForms;
        internal MainForm MainForm { get; private set; }

        public override void Setup() {
            if (!IsSetupComplete && Security is null && SecurityFactory != null) Security = SecurityFactory();
            base.Setup();
        }

        /// <summary>Logon (when the security needs one), then the main window until it is closed.</summary>
        public void Start() {
            Setup();
            WindowsFormsSynchronizationContext.AutoInstall = false;
            SynchronizationContext.SetSynchronizationContext(new ShellSynchronizationContext(this));
            if (Security is MiddleTierClientSecurity security && !security.IsAuthenticated) {
                using var logon = new LogonForm(this, security);
                if (logon.ShowDialog() != DialogResult.OK || !ChangePasswordOnFirstLogon()) return;
            } else if (Security != null) {
                SecuritySystem.SetInstance(Security);
            }
            var window = CreateWindow(TemplateContext.ApplicationWindow, null, true);
            MainWindow = window;
            using (MainForm = new MainForm(this, window)) System.Windows.Forms.Application.Run(MainForm);
        }

        /// <summary>
        /// A user who must change the password on first logon does so before the main window opens, in the password popup
        /// of the user's own detail view (the password controllers there apply); false when the user gave it up.
        /// </summary>
        bool ChangePasswordOnFirstLogon() {
            if (SecuritySystem.CurrentUser is not IAuthenticationStandardUser { ChangePasswordOnFirstLogon: true } user) return true;
            using var space = CreateObjectSpace(user.GetType());
            // Saved as the security saves the user at logon, not as a view's edit: the other fields' rules do not hold it up.
            if (space is Xpo.XPObjectSpace xpo) xpo.ValidatesOnCommit = false;
            var window = CreateWindow(TemplateContext.View, null, false);
            window.SetView(CreateDetailView(space, space.GetObject(user)));
            var action = window.GetController<ChangePasswordController>()?.ChangePasswordByUserAction;
            if (action is null) return true;
            MessageBox.Show("Prije rada u portalu potrebno je promijeniti lozinku.", Title, MessageBoxButtons.OK, MessageBoxIcon.Information);
            ((WinShowViewStrategy)ShowViewStrategy).ShowPopupWindowAction(action, null);
            window.Dispose();
            SecuritySystem.ReloadPermissions();
            return SecuritySystem.CurrentUser is IAuthenticationStandardUser { ChangePasswordOnFirstLogon: false };
        }

        /// <summary>Logs on with the logon window's parameters: the server checks them (a refusal throws its reason), then the modules' LoggedOn handlers run.</summary>
        public void Logon(object logonParameters) {
            OnLoggingOn(new LogonEventArgs(logonParameters));
            if (Security is MiddleTierClientSecurity security) security.Logon(logonParameters);
            SecuritySystem.SetInstance(Security);
            OnLoggedOn(new LogonEventArgs(logonParameters));
        }

        /// <summary>Closes the splash screen the application shows while it starts (this shell shows none: the program shows its own).</summary>
        public void StopSplash() { }

        /// <summary>
        /// Writes the error to the trace log and the program's loggers (its ILoggerProvider services) and shows its message;
        /// a message meant for the user (a UserFriendlyException, a validation failure) is only shown.
        /// </summary>
        public void HandleException(Exception e) {
            Tracing.Tracer.LogText(e.ToString());
            if (CauseOf(e) is not (UserFriendlyException or global::DevExpress.Persistent.Validation.ValidationException))
                foreach (var provider in ServiceProvider?.GetServices<ILoggerProvider>() ?? [])
                    provider.CreateLogger(GetType().FullName).LogError(e, MessageOf(e));
            MessageBox.Show(MessageOf(e), Title, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        /// <summary>The message for the user: the innermost error of wrappers (reflection, tasks), joined with its causes.</summary>
        public static string MessageOf(Exception e) {
            e = CauseOf(e);
            var text = e.Message;
            for (var inner = e.InnerException; inner != null && e is not UserFriendlyException; inner = inner.InnerException)
                if (!text.Contains(inner.Message)) text += Environment.NewLine + inner.Message;
            return text;
        }

        /// <summary>The innermost error of wrappers (reflection, tasks).</summary>
        static Exception CauseOf(Exception e) {
            while (e is TargetInvocationException or AggregateException && e.InnerException != null) e = e.InnerException;
            return e;
        }

        public override DetailView CreateDetailView(IObjectSpace objectSpace, string detailViewId, bool isRoot, object obj) {
            var view = base.CreateDetailView(objectSpace, detailViewId, isRoot, obj);
            view.ViewEditMode = ViewEditMode.Edit;
            return view;
        }

        protected override PropertyEditor CreatePropertyEditor(IMemberInfo member) {
            var type = Nullable.GetUnderlyingType(member.MemberType) ?? member.MemberType;
            if (member.IsList) return new ListPropertyEditor(member) { Application = this };
            if (type == typeof(string)) return new StringPropertyEditor(member);
            if (type == typeof(bool)) return new BooleanPropertyEditor(member);
            if (type == typeof(DateTime)) return new DatePropertyEditor(member);
            if (type.IsEnum) return new EnumPropertyEditor(member);
            if (type.IsPrimitive && type != typeof(char) || type == typeof(decimal)) return new NumericPropertyEditor(member);
            if (type == typeof(TimeSpan) || type == typeof(System.Drawing.Color)) return new ConvertedTextPropertyEditor(member);
            if (typeof(global::DevExpress.Persistent.BaseImpl.FileData).IsAssignableFrom(type)) return new FileDataPropertyEditor(member);
            if (type == typeof(byte[]) && member.FindAttribute<ImageEditorAttribute>() != null) return new ImagePropertyEditor(member);
            if (typeof(global::DevExpress.Xpo.PersistentBase).IsAssignableFrom(type)) return new LookupPropertyEditor(member);
            return new ReadOnlyPropertyEditor(member);
        }

        /// <summary>The editor registered for the view id, else a default [ListEditor] of the class (or a base class), else the grid.</summary>
        protected override ListEditor CreateListEditor(ListView view) {
            defaultListEditors ??= Modules.Select(m => m.GetType().Assembly).Distinct()
                .SelectMany(a => { try { return a.GetTypes(); } catch (ReflectionTypeLoadException e) { return e.Types.Where(t => t != null).ToArray(); } })
                .Where(t => typeof(ListEditor).IsAssignableFrom(t) && !t.IsAbstract)
                .SelectMany(t => t.GetCustomAttributes(typeof(ListEditorAttribute), false).OfType<ListEditorAttribute>().Where(a => a.IsDefault).Select(a => (a.ListElementType, t)))
                .ToList();
            var objectType = view.ObjectTypeInfo.Type;
            var editorType = ListViewEditorTypes.TryGetValue(view.Id, out var registered) ? registered
                : defaultListEditors.Where(d => d.type.IsAssignableFrom(objectType)).OrderByDescending(d => Depth(d.type)).Select(d => d.editor).FirstOrDefault()
                ?? typeof(GridListEditor);
            var editor = (ListEditor)Activator.CreateInstance(editorType, view.Model);
            if (editor is IComplexListEditor complex) complex.Setup(view.CollectionSource, this);
            return editor;
        }

        static int Depth(Type t) { int d = 0; for (; t != null; t = t.BaseType) d++; return d; }

        internal void Register(WindowForm form) {
            openForms.Add(form);
            form.FormClosed += (s, e) => openForms.Remove(form);
        }

        /// <summary>Saved changes show in every other open list view (whose own object space has no unsaved change).</summary>
        void OnObjectSpaceCommitted(IObjectSpace space) {
            foreach (var form in openForms.ToList())
                if (form.Window.View is ListView list && !ReferenceEquals(list.ObjectSpace, space) && !list.ObjectSpace.IsModified) {
                    list.ObjectSpace.Refresh();
                    list.Refresh();
                }
        }
    }

    /// <summary>
    /// The window thread's context (installed by Start in place of the Windows Forms one): what an async void handler throws
    /// is posted here. Mono's context keeps the error of a posted call in its BeginInvoke result, which nobody reads; this one
    /// shows it as the application shows every error.
    /// </summary>
    sealed class ShellSynchronizationContext : SynchronizationContext {
        readonly WinApplication application;
        readonly WindowsFormsSynchronizationContext windows = new();
        public ShellSynchronizationContext(WinApplication application) { this.application = application; }

        public override void Post(SendOrPostCallback d, object state) =>
            windows.Post(s => { try { d(s); } catch (Exception e) { application.HandleException(e); } }, state);
        public override void Send(SendOrPostCallback d, object state) => windows.Send(d, state);
        public override SynchronizationContext CreateCopy() => this;
    }

    /// <summary>Views go to the window that asked (TargetWindow.Current) or to a new window; popups are modal; messages show in the main window's message strip.</summary>
    public class WinShowViewStrategy : ShowViewStrategyBase {
        public WinShowViewStrategy(WinApplication application) : base(application) { }

        new WinApplication Application => (WinApplication)base.Application;

        public override void ShowMessage(MessageOptions options) {
            // A call from another thread (e.g. a timer's) is shown by the window's thread.
            if (Application.MainForm is { IsDisposed: false, IsHandleCreated: true, InvokeRequired: true } owner) { owner.BeginInvoke(new Action(() => ShowMessage(options))); return; }
            if (Application.MainForm is { IsDisposed: false } main) main.ShowMessage(options);
            else MessageBox.Show(options.Message, Application.Title, MessageBoxButtons.OK, options.Type == InformationType.Error ? MessageBoxIcon.Error : MessageBoxIcon.Information);
        }

        public override void ShowView(ShowViewParameters parameters, Frame sourceFrame) {
            var view = parameters.CreatedView;
            if (view is null) return;
            var sourceForm = (sourceFrame as Window)?.Template as WindowForm;
            if (parameters.TargetWindow == TargetWindow.Current && sourceForm != null && sourceForm is not PopupForm) {
                sourceForm.ShowView(view, parameters.Controllers);
                return;
            }
            var window = Application.CreateWindow(TemplateContext.View, WithExtra(parameters.Controllers), false);
            var form = new WindowForm(Application, window);
            form.ShowView(view, null);
            if (parameters.TargetWindow == TargetWindow.NewModalWindow || sourceForm is PopupForm || sourceForm is { Modal: true }) form.ShowDialog(sourceForm);
            else form.Show(Application.MainForm);
        }

        List<Controller> WithExtra(IEnumerable<Controller> extra) {
            var controllers = Application.CreateControllers();
            controllers.AddRange(extra ?? []);
            return controllers;
        }

        public override void ShowViewInPopupWindow(View view, Action okDelegate = null, Action cancelDelegate = null) {
            if (Application.MainForm is { IsDisposed: false, IsHandleCreated: true, InvokeRequired: true } owner) { owner.BeginInvoke(new Action(() => ShowViewInPopupWindow(view, okDelegate, cancelDelegate))); return; }
            var window = Application.CreateWindow(TemplateContext.PopupWindow, Application.CreateControllers(), false);
            using var form = new PopupForm(Application, window, () => okDelegate?.Invoke(), () => cancelDelegate?.Invoke());
            form.ShowView(view, null);
            form.ShowDialog(Application.MainForm);
        }

        /// <summary>Runs a popup window action: its view in a modal popup; OK executes it (an error keeps the popup open), Cancel cancels it.</summary>
        internal void ShowPopupWindowAction(Actions.PopupWindowShowAction action, IWin32Window owner) {
            var parameters = action.GetPopupWindowParams();
            if (parameters?.View is null) return;
            var controllers = Application.CreateControllers();
            controllers.Add(parameters.DialogController);
            var window = Application.CreateWindow(TemplateContext.PopupWindow, controllers, false);
            using var form = new PopupForm(Application, window, () => {
                var result = action.DoExecute(window, parameters.DialogController);
                ShowView(result.ShowViewParameters, action.Controller?.Frame);
            }, action.DoCancel);
            form.ShowView(parameters.View, null);
            if (parameters.Maximized) form.WindowState = FormWindowState.Maximized;
            form.ShowDialog(owner);
        }

        public override void ShowReportPreview(XtraReport report) => new ReportPreviewForm(Application, report).Show(Application.MainForm);
    }
}
