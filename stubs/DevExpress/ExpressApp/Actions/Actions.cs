// Stand-in for the vendor framework (DevExpress XAF): actions (simple, popup, single choice) that controllers add and the shell shows as buttons.
using System.Collections;
using System.ComponentModel;
using DevExpress.Data.Filtering;
using DevExpress.Data.Filtering.Helpers;
using DevExpress.ExpressApp.Templates;
using DevExpress.ExpressApp.Utils;
using DevExpress.Persistent.Base;

namespace DevExpress.ExpressApp.Actions {
    public enum SelectionDependencyType { Independent, RequireSingleObject, RequireMultipleObjects }

    public enum SingleChoiceActionItemType { ItemIsOperation, ItemIsMode }

    public enum ActionExecutionContext { Toolbar, Popup }

    /// <summary>
    /// A command of a controller. It is active while its controller is active and the frame's view fits its
    /// TargetViewId/TargetViewType/TargetObjectType; enabled while the selection fits SelectionDependencyType
    /// and every selected object fits TargetObjectsCriteria. Active and Enabled also hold the items others set.
    /// </summary>
    public abstract class ActionBase : IDisposable {
        string caption;

        protected ActionBase(Controller owner, string id, PredefinedCategory category) : this(owner, id, category.ToString()) { }

        protected ActionBase(Controller owner, string id, string category) {
            Id = id;
            Category = category;
            Controller = owner;
            caption = id;
            owner?.RegisterAction(this);
            Active.ResultValueChanged += (s, e) => Changed?.Invoke(this, EventArgs.Empty);
            Enabled.ResultValueChanged += (s, e) => Changed?.Invoke(this, EventArgs.Empty);
        }

        public string Id { get; }
        public string Category { get; }
        public Controller Controller { get; }
        public XafApplication Application => Controller?.Application;
        public string Caption { get => caption; set { caption = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public string ToolTip { get; set; }
        public string ImageName { get; set; }
        public string ConfirmationMessage { get; set; }
        public string TargetObjectsCriteria { get; set; }
        public string TargetViewId { get; set; }
        public ViewType TargetViewType { get; set; } = ViewType.Any;
        public Type TargetObjectType { get; set; }
        /// <summary>
        /// TargetViewNesting is stored but UpdateState never reads it, so in this stub an action
        /// stays active in root and nested views alike, unlike XAF, where a Root or Nested value
        /// deactivates the action in views of the other kind.
        /// </summary>
        public Nesting TargetViewNesting { get; set; } = Nesting.Any;
        public SelectionDependencyType SelectionDependencyType { get; set; } = SelectionDependencyType.Independent;
        public ActionItemPaintStyle PaintStyle { get; set; } = ActionItemPaintStyle.Default;
        public BoolList Active { get; } = new(true);
        public BoolList Enabled { get; } = new(true);

        public event EventHandler Changed;
        public event CancelEventHandler Executing;
        public event EventHandler<ActionBaseEventArgs> Executed;

        View View => (Controller as ViewController)?.View ?? Controller?.Frame?.View;

        public IList SelectedObjects => View?.SelectedObjects ?? new List<object>();

        /// <summary>Recomputes the framework's own Active and Enabled items from the controller, view and selection.</summary>
        public void UpdateState() {
            var view = View;
            Active["Controller active"] = Controller?.IsActivated ?? true;
            Active["ViewId"] = string.IsNullOrEmpty(TargetViewId) || view != null && TargetViewId.Split(';').Select(s => s.Trim()).Contains(view.Id);
            Active["ViewType"] = TargetViewType switch { ViewType.DetailView => view is DetailView, ViewType.ListView => view is ListView, _ => true };
            Active["ObjectType"] = TargetObjectType is null || view is ObjectView ov && ov.ObjectTypeInfo != null && TargetObjectType.IsAssignableFrom(ov.ObjectTypeInfo.Type);
            if (!Active.ResultValue) return;
            var selected = SelectedObjects;
            Enabled["Selection"] = SelectionDependencyType switch {
                SelectionDependencyType.RequireSingleObject => selected.Count == 1,
                SelectionDependencyType.RequireMultipleObjects => selected.Count >= 1,
                _ => true
            };
            Enabled["TargetObjectsCriteria"] = string.IsNullOrEmpty(TargetObjectsCriteria) || selected.Count > 0 && FitsCriteria(selected);
        }

        bool FitsCriteria(IList objects) {
            var criteria = CriteriaOperator.Parse(TargetObjectsCriteria);
            return objects.Cast<object>().All(o => CriteriaEvaluator.Fit(criteria, o));
        }

        /// <summary>Asks Executing handlers; false when one cancelled.</summary>
        protected bool BeginExecute() {
            var e = new CancelEventArgs();
            Executing?.Invoke(this, e);
            return !e.Cancel;
        }

        protected void EndExecute(ActionBaseEventArgs e) => Executed?.Invoke(this, e);

        public virtual void Dispose() { }

        public override string ToString() => Id;
    }

    public class ActionBaseEventArgs : EventArgs {
        public ActionBaseEventArgs(ActionBase action) {
            Action = action;
            ShowViewParameters = new ShowViewParameters();
        }
        public ActionBase Action { get; }
        public ShowViewParameters ShowViewParameters { get; }
    }

    public class SimpleActionExecuteEventArgs : ActionBaseEventArgs {
        public SimpleActionExecuteEventArgs(ActionBase action, IList selectedObjects) : base(action) { SelectedObjects = selectedObjects; }
        public IList SelectedObjects { get; }
        public object CurrentObject => SelectedObjects.Count > 0 ? SelectedObjects[0] : null;
    }

    public delegate void SimpleActionExecuteEventHandler(object sender, SimpleActionExecuteEventArgs e);

    public class SimpleAction : ActionBase {
        public SimpleAction(Controller owner, string id, PredefinedCategory category) : base(owner, id, category) { }
        public SimpleAction(Controller owner, string id, string category) : base(owner, id, category) { }

        public event SimpleActionExecuteEventHandler Execute;

        /// <summary>Runs the action on the current selection; the shell then shows ShowViewParameters.CreatedView, if any.</summary>
        public SimpleActionExecuteEventArgs DoExecute() {
            if (!BeginExecute()) return null;
            var e = new SimpleActionExecuteEventArgs(this, SelectedObjects);
            Execute?.Invoke(this, e);
            EndExecute(e);
            return e;
        }
    }

    public class CustomizePopupWindowParamsEventArgs : EventArgs {
        public CustomizePopupWindowParamsEventArgs(XafApplication application, ActionBase action) { Application = application; Action = action; }
        public XafApplication Application { get; }
        public ActionBase Action { get; }
        /// <summary>The view the popup window shows; a handler must set it.</summary>
        public View View { get; set; }
        public SystemModule.DialogController DialogController { get; set; } = new();
        public bool Maximized { get; set; }
        public bool IsSizeable { get; set; } = true;
    }

    public delegate void CustomizePopupWindowParamsEventHandler(object sender, CustomizePopupWindowParamsEventArgs e);

    public class PopupWindowShowActionExecuteEventArgs : SimpleActionExecuteEventArgs {
        public PopupWindowShowActionExecuteEventArgs(ActionBase action, IList selectedObjects, Window popupWindow) : base(action, selectedObjects) { PopupWindow = popupWindow; }
        public Window PopupWindow { get; }
        public View PopupWindowView => PopupWindow?.View;
        public object PopupWindowViewCurrentObject => PopupWindowView?.CurrentObject;
        public IList PopupWindowViewSelectedObjects => PopupWindowView?.SelectedObjects ?? new List<object>();
    }

    public delegate void PopupWindowShowActionExecuteEventHandler(object sender, PopupWindowShowActionExecuteEventArgs e);

    /// <summary>Shows a popup window with the view a CustomizePopupWindowParams handler makes; Execute runs when the user accepts it.</summary>
    public class PopupWindowShowAction : ActionBase {
        public PopupWindowShowAction(Controller owner, string id, PredefinedCategory category) : base(owner, id, category) { }
        public PopupWindowShowAction(Controller owner, string id, string category) : base(owner, id, category) { }

        public event CustomizePopupWindowParamsEventHandler CustomizePopupWindowParams;
        public event PopupWindowShowActionExecuteEventHandler Execute;
        public event EventHandler Cancel;

        /// <summary>Asks the handlers for the popup's view (the shell shows it in a window).</summary>
        public CustomizePopupWindowParamsEventArgs GetPopupWindowParams() {
            if (!BeginExecute()) return null;
            var e = new CustomizePopupWindowParamsEventArgs(Application, this);
            CustomizePopupWindowParams?.Invoke(this, e);
            return e;
        }

        /// <summary>The user accepted the popup window: Execute runs with it, then the dialog's object space is committed when SaveOnAccept.</summary>
        public PopupWindowShowActionExecuteEventArgs DoExecute(Window popupWindow, SystemModule.DialogController dialogController = null) {
            var e = new PopupWindowShowActionExecuteEventArgs(this, SelectedObjects, popupWindow);
            Execute?.Invoke(this, e);
            if (dialogController?.SaveOnAccept == true && popupWindow?.View?.ObjectSpace is { IsModified: true } space) space.CommitChanges();
            EndExecute(e);
            return e;
        }

        public void DoCancel() => Cancel?.Invoke(this, EventArgs.Empty);
    }

    /// <summary>One choice of a SingleChoiceAction (or a navigation item); Data carries what the choice stands for.</summary>
    public class ChoiceActionItem {
        public ChoiceActionItem() { }
        public ChoiceActionItem(string caption, object data) : this(caption, caption, data) { }
        public ChoiceActionItem(string id, string caption, object data) { Id = id; Caption = caption; Data = data; }
        public string Id { get; set; }
        public string Caption { get; set; }
        public object Data { get; set; }
        public string ImageName { get; set; }
        public BoolList Active { get; } = new(true);
        public BoolList Enabled { get; } = new(true);
        public ChoiceActionItemCollection Items { get; } = new();
        public override string ToString() => Caption;
    }

    public class ChoiceActionItemCollection : List<ChoiceActionItem> { }

    public class SingleChoiceActionExecuteEventArgs : SimpleActionExecuteEventArgs {
        public SingleChoiceActionExecuteEventArgs(ActionBase action, IList selectedObjects, ChoiceActionItem selectedChoiceActionItem) : base(action, selectedObjects) {
            SelectedChoiceActionItem = selectedChoiceActionItem;
        }
        public ChoiceActionItem SelectedChoiceActionItem { get; }
    }

    public delegate void SingleChoiceActionExecuteEventHandler(object sender, SingleChoiceActionExecuteEventArgs e);

    public class SingleChoiceAction : ActionBase {
        ChoiceActionItem selectedItem;

        public SingleChoiceAction(Controller owner, string id, PredefinedCategory category) : base(owner, id, category) { }
        public SingleChoiceAction(Controller owner, string id, string category) : base(owner, id, category) { }

        public ChoiceActionItemCollection Items { get; } = new();
        public SingleChoiceActionItemType ItemType { get; set; } = SingleChoiceActionItemType.ItemIsOperation;

        /// <summary>The chosen item (ItemIsMode keeps it shown as selected). Setting it does not execute.</summary>
        public ChoiceActionItem SelectedItem {
            get => selectedItem;
            set { selectedItem = value; SelectedItemChanged?.Invoke(this, EventArgs.Empty); }
        }

        public int SelectedIndex {
            get => selectedItem is null ? -1 : Items.IndexOf(selectedItem);
            set => SelectedItem = value >= 0 && value < Items.Count ? Items[value] : null;
        }

        public event EventHandler SelectedItemChanged;
        public event SingleChoiceActionExecuteEventHandler Execute;

        public SingleChoiceActionExecuteEventArgs DoExecute(ChoiceActionItem item) {
            if (!BeginExecute()) return null;
            if (ItemType == SingleChoiceActionItemType.ItemIsMode) SelectedItem = item;
            var e = new SingleChoiceActionExecuteEventArgs(this, SelectedObjects, item);
            Execute?.Invoke(this, e);
            EndExecute(e);
            return e;
        }
    }
}

namespace DevExpress.ExpressApp.Templates {
    public enum ActionItemPaintStyle { Default, Caption, Image, CaptionAndImage }
}
