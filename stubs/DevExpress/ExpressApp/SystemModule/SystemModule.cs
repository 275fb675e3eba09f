// Stand-in for the vendor framework (DevExpress XAF System module): the built-in controllers (save, refresh, search, navigation, my details, open object) and the dialog controller.
using System.ComponentModel;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;

namespace DevExpress.ExpressApp.SystemModule {
    public sealed class SystemModule : ModuleBase {
        public SystemModule() {
            AdditionalControllerTypes.AddRange([
                typeof(ModificationsController), typeof(RefreshController), typeof(FilterController),
                typeof(ShowNavigationItemController), typeof(MyDetailsController), typeof(ListViewProcessCurrentObjectController),
                typeof(NewObjectViewController), typeof(DeleteObjectsViewController), typeof(ObjectMethodActionsViewController)
            ]);
        }
    }

    /// <summary>The criteria function CurrentUserId(), callable in lambdas turned into criteria.</summary>
    public static class CurrentUserIdOperator {
        public const string OperatorName = "CurrentUserId";
        public static object CurrentUserId() => SecuritySystem.CurrentUserId;
    }

    /// <summary>Save, Save and Close, Save and New on object views.</summary>
    public class ModificationsController : ViewController<ObjectView> {
        public ModificationsController() {
            SaveAction = new SimpleAction(this, "Save", PredefinedCategory.Save) { Caption = "Save", ImageName = "Action_Save" };
            SaveAction.Execute += (s, e) => ObjectSpace.CommitChanges();
            SaveAndCloseAction = new SimpleAction(this, "SaveAndClose", PredefinedCategory.Save) { Caption = "Save and Close", ImageName = "Action_SaveAndClose" };
            SaveAndCloseAction.Execute += (s, e) => { ObjectSpace.CommitChanges(); View.Close(); };
            SaveAndNewAction = new SimpleAction(this, "SaveAndNew", PredefinedCategory.Save) { Caption = "Save and New", ImageName = "Action_SaveAndNew" };
            SaveAndNewAction.Execute += (s, e) => {
                ObjectSpace.CommitChanges();
                var space = Application.CreateObjectSpace(View.ObjectTypeInfo.Type);
                e.ShowViewParameters.CreatedView = Application.CreateDetailView(space, space.CreateObject(View.ObjectTypeInfo.Type));
                e.ShowViewParameters.TargetWindow = TargetWindow.Current;
            };
        }

        public SimpleAction SaveAction { get; }
        public SimpleAction SaveAndCloseAction { get; }
        public SimpleAction SaveAndNewAction { get; }

        /// <summary>List views show their objects read-only here, so saving is offered in detail views.</summary>
        protected override void OnActivated() {
            base.OnActivated();
            foreach (var action in new[] { SaveAction, SaveAndCloseAction, SaveAndNewAction }) action.Active["DetailView"] = View is DetailView;
            // A part of an aggregated collection, edited inside its owner's view, is saved with the owner.
            foreach (var action in new[] { SaveAction, SaveAndCloseAction, SaveAndNewAction }) action.Active["Root"] = View.IsRoot;
        }
    }

    public class RefreshController : ViewController {
        public RefreshController() {
            RefreshAction = new SimpleAction(this, "Refresh", PredefinedCategory.View) { Caption = "Refresh", ImageName = "Action_Refresh" };
            RefreshAction.Execute += (s, e) => { ObjectSpace.Refresh(); View.Refresh(); };
        }

        public SimpleAction RefreshAction { get; }
    }

    public class CustomBuildCriteriaEventArgs : HandledEventArgs {
        public CustomBuildCriteriaEventArgs(string searchText) { SearchText = searchText; }
        public string SearchText { get; }
        public CriteriaOperator Criteria { get; set; }
    }

    public class CustomGetFullTextSearchPropertiesEventArgs : HandledEventArgs {
        public CustomGetFullTextSearchPropertiesEventArgs(IEnumerable<string> properties) { Properties = properties.ToList(); }
        public List<string> Properties { get; }
    }

    /// <summary>Full text search of a list view: Contains over the searched members (the visible string columns unless a handler names others).</summary>
    public class FilterController : ViewController<ListView> {
        public const string FullTextSearchCriteriaName = "FullTextSearchCriteria";

        public FilterController() {
            FullTextFilterAction = new ParametrizedAction(this, "FullTextSearch", PredefinedCategory.FullTextSearch, typeof(string)) { Caption = "Search", ImageName = "Action_Search" };
            FullTextFilterAction.Execute += (s, e) => ApplySearch(Convert.ToString(e.ParameterCurrentValue));
        }

        public ParametrizedAction FullTextFilterAction { get; }
        public event EventHandler<CustomBuildCriteriaEventArgs> CustomBuildCriteria;
        public event EventHandler<CustomGetFullTextSearchPropertiesEventArgs> CustomGetFullTextSearchProperties;

        public IList<string> GetFullTextSearchProperties() {
            var defaults = View.Model.Columns.Where(c => c.MemberInfo?.MemberType == typeof(string)).Select(c => c.PropertyName);
            var e = new CustomGetFullTextSearchPropertiesEventArgs(defaults);
            CustomGetFullTextSearchProperties?.Invoke(this, e);
            return e.Properties;
        }

        public void ApplySearch(string searchText) {
            if (string.IsNullOrWhiteSpace(searchText)) {
                View.CollectionSource.Criteria.Remove(FullTextSearchCriteriaName);
                return;
            }
            var e = new CustomBuildCriteriaEventArgs(searchText);
            CustomBuildCriteria?.Invoke(this, e);
            var criteria = e.Handled ? e.Criteria
                : CriteriaOperator.Or(GetFullTextSearchProperties().Select(p => CriteriaOperator.Parse($"Contains(Upper([{p}]), Upper(?))", searchText)).ToArray());
            View.CollectionSource.Criteria[FullTextSearchCriteriaName] = criteria;
        }
    }

    public class NavigationItemCreatedEventArgs : EventArgs {
        public NavigationItemCreatedEventArgs(ChoiceActionItem navigationItem) { NavigationItem = navigationItem; }
        public ChoiceActionItem NavigationItem { get; }
    }

    public class CustomShowNavigationItemEventArgs : HandledEventArgs {
        public CustomShowNavigationItemEventArgs(SingleChoiceActionExecuteEventArgs actionArguments) { ActionArguments = actionArguments; }
        public SingleChoiceActionExecuteEventArgs ActionArguments { get; }
    }

    /// <summary>
    /// The navigation of the main window: one group per [NavigationItem] group, one item per business class with
    /// [DefaultClassOptions] or [NavigationItem] (item id: the list view id). Choosing an item shows its list view
    /// unless a CustomShowNavigationItem handler shows something else.
    /// </summary>
    public class ShowNavigationItemController : WindowController {
        public ShowNavigationItemController() {
            TargetWindowType = WindowType.Main;
            ShowNavigationItemAction = new SingleChoiceAction(this, "ShowNavigationItem", PredefinedCategory.View) {
                Caption = "Navigation", ItemType = SingleChoiceActionItemType.ItemIsOperation
            };
            ShowNavigationItemAction.Execute += ShowNavigationItemAction_Execute;
        }

        public SingleChoiceAction ShowNavigationItemAction { get; }
        public event EventHandler<NavigationItemCreatedEventArgs> NavigationItemCreated;
        public event EventHandler<CustomShowNavigationItemEventArgs> CustomShowNavigationItem;

        protected override void OnActivated() {
            base.OnActivated();
            RecreateNavigationItems();
        }

        /// <summary>
        /// The items are built here straight from the exported classes' attributes, ordered by
        /// class name, and rebuilt on each activation. In XAF the navigation items come from the
        /// Application Model's navigation node, which these attributes only seed, so model edits
        /// are not reflected by this stub.
        /// </summary>
        public void RecreateNavigationItems() {
            ShowNavigationItemAction.Items.Clear();
            foreach (var type in Application.ModulesManager.ExportedTypes.OrderBy(t => t.Name)) {
                var nav = type.GetCustomAttributes(typeof(NavigationItemAttribute), true).OfType<NavigationItemAttribute>().FirstOrDefault();
                bool defaultOptions = type.IsDefined(typeof(DefaultClassOptionsAttribute), true);
                if (nav is { IsNavigationItem: false } || (nav is null && !defaultOptions)) continue;
                var groupName = nav?.GroupName ?? "Default";
                var group = ShowNavigationItemAction.Items.FirstOrDefault(g => g.Id == groupName);
                if (group is null) {
                    group = new ChoiceActionItem(groupName, groupName, null);
                    ShowNavigationItemAction.Items.Add(group);
                    NavigationItemCreated?.Invoke(this, new NavigationItemCreatedEventArgs(group));
                }
                var caption = type.GetCustomAttributes(typeof(DisplayNameAttribute), true).OfType<DisplayNameAttribute>().FirstOrDefault()?.DisplayName ?? type.Name;
                var item = new ChoiceActionItem(XafApplication.GetListViewId(type), caption, type);
                item.ImageName = type.GetCustomAttributes(typeof(ImageNameAttribute), true).OfType<ImageNameAttribute>().FirstOrDefault()?.ImageName;
                group.Items.Add(item);
                NavigationItemCreated?.Invoke(this, new NavigationItemCreatedEventArgs(item));
            }
        }

        void ShowNavigationItemAction_Execute(object sender, SingleChoiceActionExecuteEventArgs e) {
            var args = new CustomShowNavigationItemEventArgs(e);
            CustomShowNavigationItem?.Invoke(this, args);
            if (args.Handled || e.SelectedChoiceActionItem?.Data is not Type type) return;
            var space = Application.CreateObjectSpace(type);
            var viewId = e.SelectedChoiceActionItem.Id ?? XafApplication.GetListViewId(type);
            e.ShowViewParameters.CreatedView = Application.CreateListView(viewId, Application.CreateCollectionSource(space, type, viewId), true);
            e.ShowViewParameters.TargetWindow = TargetWindow.Current;
        }
    }

    /// <summary>Opens the current user's own detail view.</summary>
    public class MyDetailsController : WindowController {
        public MyDetailsController() {
            TargetWindowType = WindowType.Main;
            MyDetailsAction = new SimpleAction(this, "MyDetails", PredefinedCategory.View) { Caption = "My Details", ImageName = "BO_MyDetails" };
            MyDetailsAction.Execute += (s, e) => {
                var user = Application.Security?.User;
                if (user is null) return;
                var space = Application.CreateObjectSpace(user.GetType());
                e.ShowViewParameters.CreatedView = Application.CreateDetailView(space, space.GetObject(user));
            };
        }

        public SimpleAction MyDetailsAction { get; }
    }

    public class CustomProcessListViewSelectedItemEventArgs : HandledEventArgs {
        public CustomProcessListViewSelectedItemEventArgs(SimpleActionExecuteEventArgs innerArgs) { InnerArgs = innerArgs; }
        public SimpleActionExecuteEventArgs InnerArgs { get; }
    }

    /// <summary>Opening a row of a list view shows the object's detail view, unless a CustomProcessSelectedItem handler does something else.</summary>
    public class ListViewProcessCurrentObjectController : ViewController<ListView> {
        public ListViewProcessCurrentObjectController() {
            ProcessCurrentObjectAction = new SimpleAction(this, "ListViewShowObject", PredefinedCategory.ObjectsCreation) {
                Caption = "Open", SelectionDependencyType = SelectionDependencyType.RequireSingleObject
            };
            ProcessCurrentObjectAction.Execute += (s, e) => {
                var args = new CustomProcessListViewSelectedItemEventArgs(e);
                CustomProcessSelectedItem?.Invoke(this, args);
                if (args.Handled || e.CurrentObject is null) return;
                var space = Application.CreateObjectSpace(e.CurrentObject.GetType());
                e.ShowViewParameters.CreatedView = Application.CreateDetailView(space, space.GetObject(e.CurrentObject));
            };
        }

        public SimpleAction ProcessCurrentObjectAction { get; }
        public event EventHandler<CustomProcessListViewSelectedItemEventArgs> CustomProcessSelectedItem;
    }

    /// <summary>New: a new object of the view's class in its own object space, shown in its detail view.</summary>
    public class NewObjectViewController : ViewController<ObjectView> {
        public NewObjectViewController() {
            NewObjectAction = new SingleChoiceAction(this, "New", PredefinedCategory.ObjectsCreation) { Caption = "New", ImageName = "Action_New" };
            NewObjectAction.Execute += (s, e) => {
                if (e.SelectedChoiceActionItem?.Data is not Type type) return;
                var space = Application.CreateObjectSpace(type);
                e.ShowViewParameters.CreatedView = Application.CreateDetailView(space, space.CreateObject(type));
            };
        }

        public SingleChoiceAction NewObjectAction { get; }

        protected override void OnActivated() {
            base.OnActivated();
            NewObjectAction.Items.Clear();
            var type = View.ObjectTypeInfo?.Type;
            bool creatable = type != null && !type.IsAbstract && View.ObjectSpace?.CanInstantiate(type) == true;
            if (creatable) NewObjectAction.Items.Add(new ChoiceActionItem(type.FullName, View.Caption, type));
            NewObjectAction.Active["CanCreate"] = creatable;
        }
    }

    /// <summary>Delete: the selected objects are deleted and the deletion is saved; a detail view closes.</summary>
    public class DeleteObjectsViewController : ViewController<ObjectView> {
        public DeleteObjectsViewController() {
            DeleteAction = new SimpleAction(this, "Delete", PredefinedCategory.Edit) {
                Caption = "Delete", ImageName = "Action_Delete",
                SelectionDependencyType = SelectionDependencyType.RequireMultipleObjects,
                ConfirmationMessage = "You are about to delete the selected record(s). Do you want to proceed?"
            };
            DeleteAction.Execute += (s, e) => {
                var objects = e.SelectedObjects.Cast<object>().ToList();
                foreach (var o in objects) ObjectSpace.Delete(o);
                ObjectSpace.CommitChanges();
                if (View is DetailView) View.Close();
                else View.Refresh();
            };
        }

        public SimpleAction DeleteAction { get; }
    }

    /// <summary>The OK/Cancel of a popup window; with SaveOnAccept the popup's object space is committed on OK.</summary>
    public class DialogController : WindowController {
        /// <summary>
        /// No Execute handlers are attached in this stub, so OK and Cancel neither close the popup
        /// nor commit, and nothing reads SaveOnAccept. In XAF, OK commits the popup's object space
        /// when SaveOnAccept is set and closes the window, and Cancel closes it.
        /// </summary>
        public DialogController() {
            AcceptAction = new SimpleAction(this, "DialogOK", PredefinedCategory.PopupActions) { Caption = "OK" };
            CancelAction = new SimpleAction(this, "DialogCancel", PredefinedCategory.PopupActions) { Caption = "Cancel" };
        }

        public SimpleAction AcceptAction { get; }
        public SimpleAction CancelAction { get; }
        public bool SaveOnAccept { get; set; } = true;
    }
}

namespace DevExpress.ExpressApp.Actions {
    public class ParametrizedActionExecuteEventArgs : SimpleActionExecuteEventArgs {
        public ParametrizedActionExecuteEventArgs(ActionBase action, System.Collections.IList selectedObjects, object parameterCurrentValue) : base(action, selectedObjects) {
            ParameterCurrentValue = parameterCurrentValue;
        }
        public object ParameterCurrentValue { get; }
    }

    /// <summary>An action with a value editor (e.g. the search box).</summary>
    public class ParametrizedAction : ActionBase {
        public ParametrizedAction(Controller owner, string id, PredefinedCategory category, Type valueType) : base(owner, id, category) { ValueType = valueType; }
        public Type ValueType { get; }
        public object Value { get; set; }
        public event EventHandler<ParametrizedActionExecuteEventArgs> Execute;

        public ParametrizedActionExecuteEventArgs DoExecute(object value) {
            if (!BeginExecute()) return null;
            Value = value;
            var e = new ParametrizedActionExecuteEventArgs(this, SelectedObjects, value);
            Execute?.Invoke(this, e);
            EndExecute(e);
            return e;
        }
    }
}
