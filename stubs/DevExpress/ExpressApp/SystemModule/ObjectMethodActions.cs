// Stand-in for the vendor framework (DevExpress XAF System module): the [Action] methods of business classes as actions of their views.
using System.Reflection;
using DevExpress.ExpressApp.Actions;
using DevExpress.Persistent.Base;

namespace DevExpress.ExpressApp.SystemModule {
    /// <summary>
    /// One action per public parameterless [Action] method of the business classes, active in views of its class: it runs
    /// the method on each selected object; in a list view the changes are then saved, in a detail view they wait for Save.
    /// </summary>
    public class ObjectMethodActionsViewController : ViewController<ObjectView> {
        protected override void OnFrameAssigned() {
            base.OnFrameAssigned();
            if (Actions.Count > 0 || Application is null) return;
            foreach (var type in Application.ModulesManager.ExportedTypes)
                foreach (var method in type.GetMethods(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly).Where(m => m.GetParameters().Length == 0)) {
                    if (method.GetCustomAttributes(typeof(ActionAttribute), true).FirstOrDefault() is not ActionAttribute attribute) continue;
                    var action = new SimpleAction(this, type.Name + "." + method.Name, PredefinedCategory.RecordEdit) {
                        Caption = attribute.Caption ?? method.Name, ImageName = attribute.ImageName, ToolTip = attribute.ToolTip,
                        ConfirmationMessage = attribute.ConfirmationMessage, TargetObjectsCriteria = attribute.TargetObjectsCriteria,
                        TargetObjectType = type, SelectionDependencyType = SelectionDependencyType.RequireMultipleObjects
                    };
                    action.Execute += (s, e) => {
                        foreach (var obj in e.SelectedObjects.Cast<object>().ToList()) {
                            method.Invoke(obj, null);
                            ObjectSpace.SetModified(obj);
                        }
                        if (View is ListView) ObjectSpace.CommitChanges();
                        View.Refresh();
                    };
                }
        }
    }
}
