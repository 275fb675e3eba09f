// Stand-in for the vendor framework (DevExpress XAF for Windows Forms): the shell's windows — logon, main window with navigation, view windows with the active controllers' actions, popups, messages and the report preview.
using System.Drawing;
using System.Windows.Forms;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.ExpressApp.Win.Controls;
using DevExpress.XtraBars;
using DevExpress.XtraReports.UI;
using Microsoft.Identity.Client;

namespace DevExpress.ExpressApp.Win.Shell {
    /// <summary>
    /// User name and password, and the Microsoft sign-in beside them when the Azure AD client and tenant are set; a
    /// refused logon shows the server's reason and the user may try again.
    /// </summary>
    public class LogonForm : Form {
        readonly WinApplication application;
        readonly MiddleTierClientSecurity security;
        readonly TextBox userName = new() { Width = 260 };
        readonly TextBox password = new() { Width = 260, UseSystemPasswordChar = true };
        readonly Label error = new() { ForeColor = Color.DarkRed, AutoSize = true, MaximumSize = new Size(360, 0), MinimumSize = new Size(360, 40) };

        public LogonForm(WinApplication application, MiddleTierClientSecurity security) {
            this.application = application;
            this.security = security;
            Text = application.Title + " – prijava";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = MinimizeBox = false;
            StartPosition = FormStartPosition.CenterScreen;
            ClientSize = new Size(400, 210);
            var layout = new TableLayoutPanel { Dock = DockStyle.Fill, Padding = new Padding(16), ColumnCount = 2 };
            layout.Controls.Add(new Label { Text = "Dobrodošli! Prijavite se.", AutoSize = true, Font = new Font(Font, FontStyle.Bold) }, 0, 0);
            layout.SetColumnSpan(layout.GetControlFromPosition(0, 0), 2);
            layout.Controls.Add(new Label { Text = "Korisničko ime:", AutoSize = true, Anchor = AnchorStyles.Left }, 0, 1);
            layout.Controls.Add(userName, 1, 1);
            layout.Controls.Add(new Label { Text = "Lozinka:", AutoSize = true, Anchor = AnchorStyles.Left }, 0, 2);
            layout.Controls.Add(password, 1, 2);
            layout.Controls.Add(error, 0, 3);
            layout.SetColumnSpan(error, 2);
            var buttons = new FlowLayoutPanel { FlowDirection = FlowDirection.RightToLeft, Dock = DockStyle.Bottom, Height = 40, Padding = new Padding(8) };
            var cancel = new Button { Text = "Odustani", DialogResult = DialogResult.Cancel };
            var ok = new Button { Text = "Prijava" };
            ok.Click += (s, e) => TryLogon(PasswordParameters);
            buttons.Controls.Add(cancel);
            buttons.Controls.Add(ok);
            if (security.AzureAD is { } azure && !string.IsNullOrWhiteSpace(azure.ClientId) && !string.IsNullOrWhiteSpace(azure.TenantId)) {
                var microsoft = new Button { Text = "Prijava Microsoft računom", AutoSize = true };
                microsoft.Click += (s, e) => TryLogon(() => MicrosoftParameters(azure));
                buttons.Controls.Add(microsoft);
            }
            Controls.Add(layout);
            Controls.Add(buttons);
            AcceptButton = ok;
            CancelButton = cancel;
            // A long reason (the Microsoft logon's refusal is in three languages) makes the window taller.
            error.SizeChanged += (s, e) => ClientSize = new Size(ClientSize.Width, 170 + error.Height);
        }

        /// <summary>
        /// Only the user name and password of standard authentication parameters are filled from
        /// the two text boxes, and any other parameter type goes to the logon as
        /// CreateLogonParameters made it. XAF's own logon window instead shows the logon parameters
        /// object in a detail view, where each of its properties can be edited.
        /// </summary>
        object PasswordParameters() {
            var parameters = security.CreateLogonParameters();
            if (parameters is AuthenticationStandardLogonParameters standard) {
                standard.UserName = userName.Text.Trim();
                standard.Password = password.Text;
            }
            return parameters;
        }

        /// <summary>The account signed in through the Microsoft sign-in window; null when the user closed it.</summary>
        object MicrosoftParameters(AzureADOptions azure) {
            try {
                var result = PublicClientApplicationBuilder.Create(azure.ClientId)
                    .WithAuthority(AzureCloudInstance.AzurePublic, azure.TenantId)
                    .WithDefaultRedirectUri()
                    .Build()
                    .AcquireTokenInteractive(azure.Scopes ?? [])
                    .WithPrompt(Prompt.SelectAccount)
                    .WithParentActivityOrWindow(Handle)
                    .ExecuteAsync().GetAwaiter().GetResult();
                return new AzureADLogonParameters { AccessToken = result.AccessToken };
            } catch (MsalClientException e) when (e.ErrorCode == "authentication_canceled") {
                return null;
            }
        }

        void TryLogon(Func<object> parameters) {
            try {
                if (parameters() is not { } logonParameters) return;
                Cursor = Cursors.WaitCursor;
                application.Logon(logonParameters);
                DialogResult = DialogResult.OK;
            } catch (Exception e) {
                error.Text = WinApplication.MessageOf(e);
                password.SelectAll();
                password.Focus();
            } finally {
                Cursor = Cursors.Default;
            }
        }
    }

    /// <summary>
    /// A window of the shell: the view of its frame and, above it, the frame's active actions as buttons (simple actions
    /// as buttons, single choice actions as drop-downs, popup window actions opening a popup, parametrized actions as a
    /// text box with a button). Errors of an action are shown and change nothing else.
    /// </summary>
    public class WindowForm : Form, IBarManagerHolder {
        readonly ToolStrip toolbar = new() { GripStyle = ToolStripGripStyle.Hidden, Dock = DockStyle.Top, LayoutStyle = ToolStripLayoutStyle.Flow };
        readonly Panel viewHost = new() { Dock = DockStyle.Fill };
        readonly StatusStrip status = new();
        ViewControl viewControl;
        bool toolbarPending;

        public WindowForm(WinApplication application, Window window) {
            Application = application;
            Window = window;
            Text = application.Title;
            StartPosition = FormStartPosition.CenterParent;
            Size = new Size(1000, 760);
            Controls.Add(viewHost);
            Controls.Add(toolbar);
            Controls.Add(status);
            status.Visible = false;
            application.Register(this);
            foreach (var action in window.Actions) action.Changed += (s, e) => ScheduleToolbar();
        }

        public WinApplication Application { get; }
        public Window Window { get; }
        public BarManager BarManager { get; } = new();
        protected Panel ViewHost => viewHost;
        protected ToolStrip Toolbar => toolbar;
        protected StatusStrip StatusBar => status;

        protected override void OnLoad(EventArgs e) {
            base.OnLoad(e);
            Window.Template = this;
            ShowStatusItems();
            RebuildToolbar();
        }

        /// <summary>Shows the view in this window (the previous one is closed with its object space).</summary>
        public virtual void ShowView(View view, IEnumerable<Controller> extraControllers) {
            foreach (var c in extraControllers ?? []) Window.RegisterController(c);
            var old = Window.View;
            if (old != null) {
                old.Closing -= View_Closing;
                viewControl?.Dispose();
                viewHost.Controls.Clear();
            }
            Window.SetView(view);
            if (old != null && !ReferenceEquals(old.ObjectSpace, view.ObjectSpace)) { old.Close(); old.ObjectSpace?.Dispose(); }
            view.Closing += View_Closing;
            viewControl = new ViewControl(this, view);
            viewHost.Controls.Add(viewControl.Control);
            view.CreateControls(viewControl.Control);
            viewControl.RefreshValues();
            Text = view.Caption + " – " + Application.Title;
            if (IsHandleCreated) RebuildToolbar();
        }

        void View_Closing(object sender, EventArgs e) {
            if (Window.IsMain) return;
            closingByView = true;
            BeginInvoke(new Action(Close));
        }

        bool closingByView;

        protected override void OnFormClosing(FormClosingEventArgs e) {
            base.OnFormClosing(e);
            if (e.Cancel || closingByView || Window.IsMain || Window.View is not DetailView { ObjectSpace.IsModified: true } view) return;
            viewControl?.WriteValues();
            var answer = MessageBox.Show(this, "Spremiti promjene?", Application.Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
            if (answer == DialogResult.Cancel) e.Cancel = true;
            else if (answer == DialogResult.Yes) {
                try { view.ObjectSpace.CommitChanges(); } catch (Exception ex) { Application.HandleException(ex); e.Cancel = true; }
            } else view.ObjectSpace.Rollback();
        }

        protected override void OnFormClosed(FormClosedEventArgs e) {
            var view = Window.View;
            viewControl?.Dispose();
            Window.Close();
            if (view != null && view.IsRoot) view.ObjectSpace?.Dispose();
            base.OnFormClosed(e);
        }

        // ---- actions ----

        protected virtual bool ShowsOnToolbar(ActionBase action) => action.Category != "PopupActions";

        void ScheduleToolbar() {
            if (toolbarPending || !IsHandleCreated || IsDisposed) return;
            toolbarPending = true;
            BeginInvoke(new Action(() => { toolbarPending = false; if (!IsDisposed) RebuildToolbar(); }));
        }

        /// <summary>
        /// All shown actions go into one flat ToolStrip, with a separator wherever the category
        /// changes. XAF's window templates instead place each action category in its own action
        /// container.
        /// </summary>
        protected void RebuildToolbar() {
            toolbar.SuspendLayout();
            foreach (ToolStripItem item in toolbar.Items.Cast<ToolStripItem>().ToList()) item.Dispose();
            toolbar.Items.Clear();
            string category = null;
            foreach (var action in Window.Actions.Where(a => a.Active.ResultValue && ShowsOnToolbar(a) && !(a is SingleChoiceAction { Items.Count: 0 }))) {
                if (category != null && category != action.Category) toolbar.Items.Add(new ToolStripSeparator());
                category = action.Category;
                foreach (var item in ToolbarItems(action)) {
                    item.Enabled = action.Enabled.ResultValue;
                    item.ToolTipText = action.ToolTip;
                    toolbar.Items.Add(item);
                }
            }
            toolbar.ResumeLayout();
        }

        IEnumerable<ToolStripItem> ToolbarItems(ActionBase action) {
            switch (action) {
                case SingleChoiceAction choice when choice.Items.Count == 1 && choice.Items[0].Items.Count == 0:
                    yield return Button(action.Caption, () => Execute(action, () => choice.DoExecute(choice.Items[0])));
                    break;
                case SingleChoiceAction choice: {
                    var drop = new ToolStripDropDownButton(action.Caption);
                    AddChoices(drop.DropDownItems, choice, choice.Items);
                    yield return drop;
                    break;
                }
                case ParametrizedAction parametrized: {
                    var box = new ToolStripTextBox { AutoSize = false, Width = 140, Text = Convert.ToString(parametrized.Value) };
                    box.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) { e.SuppressKeyPress = true; Execute(action, () => parametrized.DoExecute(ParameterValue(parametrized, box.Text))); } };
                    yield return box;
                    yield return Button(action.Caption, () => Execute(action, () => parametrized.DoExecute(ParameterValue(parametrized, box.Text))));
                    break;
                }
                case PopupWindowShowAction popup:
                    yield return Button(action.Caption + "…", () => RunAction(action, () => ((WinShowViewStrategy)Application.ShowViewStrategy).ShowPopupWindowAction(popup, this)));
                    break;
                case SimpleAction simple:
                    yield return Button(action.Caption, () => Execute(action, simple.DoExecute));
                    break;
            }
        }

        static object ParameterValue(ParametrizedAction action, string text) =>
            action.ValueType == typeof(string) || string.IsNullOrEmpty(text) ? text : Convert.ChangeType(text, Nullable.GetUnderlyingType(action.ValueType) ?? action.ValueType, System.Globalization.CultureInfo.CurrentCulture);

        void AddChoices(ToolStripItemCollection target, SingleChoiceAction action, IEnumerable<ChoiceActionItem> items) {
            foreach (var item in items.Where(i => i.Active.ResultValue)) {
                var menu = new ToolStripMenuItem(item.Caption) { Enabled = item.Enabled.ResultValue, Checked = action.ItemType == SingleChoiceActionItemType.ItemIsMode && ReferenceEquals(action.SelectedItem, item) };
                if (item.Items.Count > 0) AddChoices(menu.DropDownItems, action, item.Items);
                else menu.Click += (s, e) => Execute(action, () => action.DoExecute(item));
                target.Add(menu);
            }
        }

        static ToolStripButton Button(string caption, Action click) {
            var button = new ToolStripButton(caption) { DisplayStyle = ToolStripItemDisplayStyle.Text };
            button.Click += (s, e) => click();
            return button;
        }

        /// <summary>Runs an action that returns its event arguments, then shows the view it asks for.</summary>
        internal void Execute(ActionBase action, Func<ActionBaseEventArgs> run) =>
            RunAction(action, () => { if (run() is { } args) Application.ShowViewStrategy.ShowView(args.ShowViewParameters, Window); });

        void RunAction(ActionBase action, Action run) {
            viewControl?.WriteValues();
            if (!string.IsNullOrEmpty(action.ConfirmationMessage)
                && MessageBox.Show(this, action.ConfirmationMessage, Application.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) return;
            Cursor = Cursors.WaitCursor;
            try { run(); } catch (Exception e) { Application.HandleException(e); } finally { Cursor = Cursors.Default; }
            if (!IsDisposed) viewControl?.RefreshValues();
        }

        /// <summary>Opens the selected object of the list view (double click or Enter in the list).</summary>
        internal void ProcessSelectedItem() {
            if (Window.GetController<ListViewProcessCurrentObjectController>()?.ProcessCurrentObjectAction is { } open && open.Active.ResultValue && open.Enabled.ResultValue)
                Execute(open, open.DoExecute);
        }

        // ---- status bar and messages ----

        void ShowStatusItems() {
            status.Items.Clear();
            foreach (var item in BarManager.Items) {
                var label = new ToolStripStatusLabel(item.Caption) { DoubleClickEnabled = true, Spring = false };
                item.Changed += (s, e) => label.Text = item.Caption;
                label.DoubleClick += (s, e) => item.PerformDoubleClick();
                status.Items.Add(label);
            }
            status.Visible = status.Items.Count > 0;
        }
    }

    /// <summary>The main window: navigation on the left (the navigation controller's items), the chosen view on the right, the user in the status bar, messages above it.</summary>
    public class MainForm : WindowForm {
        readonly TreeView navigation = new() { Dock = DockStyle.Left, Width = 240, HideSelection = false };
        readonly Label message = new() { Dock = DockStyle.Bottom, Height = 28, Visible = false, TextAlign = ContentAlignment.MiddleLeft, Padding = new Padding(8, 0, 0, 0) };
        readonly System.Windows.Forms.Timer messageTimer = new();

        public MainForm(WinApplication application, Window window) : base(application, window) {
            Size = new Size(1200, 800);
            StartPosition = FormStartPosition.CenterScreen;
            var splitter = new Splitter { Dock = DockStyle.Left };
            Controls.Add(splitter);
            Controls.Add(navigation);
            Controls.Add(message);
            // Docking goes from the back: toolbar, status bar, message strip, navigation, splitter, then the view fills the rest.
            foreach (var c in new Control[] { Toolbar, StatusBar, message, navigation, splitter, ViewHost }) c.BringToFront();
            BarManager.Items.Add(new BarStaticItem { Name = "User", Caption = SecuritySystem.CurrentUserName ?? "" });
            navigation.AfterSelect += (s, e) => { if (e.Action != TreeViewAction.Unknown) Navigate(e.Node); };
            messageTimer.Tick += (s, e) => { messageTimer.Stop(); message.Visible = false; };
            message.Click += (s, e) => message.Visible = false;
        }

        ShowNavigationItemController NavigationController => Window.GetController<ShowNavigationItemController>();

        protected override bool ShowsOnToolbar(ActionBase action) =>
            base.ShowsOnToolbar(action) && action != NavigationController?.ShowNavigationItemAction;

        protected override void OnLoad(EventArgs e) {
            base.OnLoad(e);
            navigation.Nodes.Clear();
            if (NavigationController?.ShowNavigationItemAction is { } action) AddNodes(navigation.Nodes, action.Items);
            navigation.ExpandAll();
            if (navigation.Nodes.Count > 0) navigation.Nodes[0].EnsureVisible();
        }

        static void AddNodes(TreeNodeCollection nodes, IEnumerable<ChoiceActionItem> items) {
            foreach (var item in items.Where(i => i.Active.ResultValue)) {
                var node = nodes.Add(item.Id, item.Caption);
                node.Tag = item;
                AddNodes(node.Nodes, item.Items);
            }
        }

        void Navigate(TreeNode node) {
            if (node?.Tag is not ChoiceActionItem item || item.Items.Count > 0 || NavigationController is not { } controller) return;
            if (Window.View is DetailView { ObjectSpace.IsModified: true } && MessageBox.Show(this, "Odbaciti nespremljene promjene?", Application.Title, MessageBoxButtons.YesNo) != DialogResult.Yes) return;
            Execute(controller.ShowNavigationItemAction, () => controller.ShowNavigationItemAction.DoExecute(item));
        }

        /// <summary>Shows the message in the strip above the status bar for its duration (errors and warnings until clicked).</summary>
        public void ShowMessage(MessageOptions options) {
            message.Text = options.Message;
            message.BackColor = options.Type switch {
                InformationType.Success => Color.FromArgb(214, 240, 214), InformationType.Warning => Color.FromArgb(255, 240, 200),
                InformationType.Error => Color.FromArgb(250, 215, 215), _ => Color.FromArgb(220, 232, 250)
            };
            message.Visible = true;
            messageTimer.Stop();
            if (options.Type is InformationType.Info or InformationType.Success && options.Duration > 0) {
                messageTimer.Interval = options.Duration;
                messageTimer.Start();
            }
        }
    }

    /// <summary>A modal window with OK and Cancel: OK runs its accept handler (an error keeps the window open), Cancel or closing runs its cancel handler.</summary>
    public class PopupForm : WindowForm {
        readonly Action accept;
        readonly Action cancel;
        bool accepted;

        public PopupForm(WinApplication application, Window window, Action accept, Action cancel) : base(application, window) {
            this.accept = accept;
            this.cancel = cancel;
            Size = new Size(640, 480);
            var buttons = new FlowLayoutPanel { FlowDirection = FlowDirection.RightToLeft, Dock = DockStyle.Bottom, Height = 40, Padding = new Padding(6) };
            var cancelButton = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel };
            var okButton = new Button { Text = "OK" };
            okButton.Click += (s, e) => Accept();
            buttons.Controls.Add(cancelButton);
            buttons.Controls.Add(okButton);
            Controls.Add(buttons);
            CancelButton = cancelButton;
        }

        // The popup's OK and Cancel keep or drop its object: the editing actions stay on the windows behind it.
        protected override bool ShowsOnToolbar(ActionBase action) => base.ShowsOnToolbar(action)
            && action.Controller is not (ModificationsController or NewObjectViewController or DeleteObjectsViewController or RefreshController);

        void Accept() {
            ValidateChildren();
            try {
                accept?.Invoke();
                accepted = true;
                DialogResult = DialogResult.OK;
            } catch (Exception e) {
                Application.HandleException(e);
            }
        }

        protected override void OnFormClosing(FormClosingEventArgs e) {
            if (!accepted) cancel?.Invoke();
        }
    }

    /// <summary>The report bound to its data: its text rendering, and a button that saves it as PDF.</summary>
    public class ReportPreviewForm : Form {
        /// <summary>
        /// The report appears only as the plain text that ExportToText returns, in a read-only
        /// monospaced box, with a single save-as-PDF command. The XtraReports print preview instead
        /// shows the rendered pages, with its own print and export commands.
        /// </summary>
        public ReportPreviewForm(WinApplication application, XtraReport report) {
            Text = "Pregled izvještaja – " + application.Title;
            Size = new Size(800, 700);
            StartPosition = FormStartPosition.CenterParent;
            var text = new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, WordWrap = false, Dock = DockStyle.Fill, Font = new Font(FontFamily.GenericMonospace, 9f) };
            try { text.Text = report.ExportToText().Replace("\r\n", "\n").Replace("\n", Environment.NewLine); } catch (Exception e) { text.Text = WinApplication.MessageOf(e); }
            var tools = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden };
            var pdf = new ToolStripButton("Spremi PDF…");
            pdf.Click += (s, e) => {
                using var dialog = new SaveFileDialog { Filter = "PDF (*.pdf)|*.pdf", FileName = "izvjestaj.pdf" };
                if (dialog.ShowDialog(this) != DialogResult.OK) return;
                try { using var file = File.Create(dialog.FileName); report.ExportToPdf(file); } catch (Exception ex) { application.HandleException(ex); }
            };
            tools.Items.Add(pdf);
            Controls.Add(text);
            Controls.Add(tools);
        }
    }
}
