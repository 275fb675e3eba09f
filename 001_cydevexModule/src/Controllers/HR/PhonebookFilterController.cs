/*
 * Adds a department filter to two phonebook employee list views and restyles the view-variant
 * switch there. On activation, the choice list is rebuilt with an "all departments" item whose
 * data is null, followed by one item per active department that carries the department Oid. The
 * current user's department is then selected as the default, and the matching criterion is
 * applied. Picking another item later replaces or removes the same named criterion on the
 * collection source.
 */
using cydevex.Module.BusinessObjects.HR;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Templates;
using DevExpress.Persistent.Base;
using DevExpress.ExpressApp.ViewVariantsModule;

namespace cydevex.Module.Controllers.HR {
    public class PhonebookFilterController : ObjectViewController<ListView, Employee> {
        /// <summary>
        /// The action is created once per controller, so its items and Active keys persist between
        /// activations and have to be reset each time.
        /// </summary>
        private SingleChoiceAction _departmentFilterAction;

        public PhonebookFilterController() {
            _departmentFilterAction = new SingleChoiceAction(this, "FilterByDepartment", DevExpress.Persistent.Base.PredefinedCategory.Filters) {
                Caption = "Odjel",
                ItemType = SingleChoiceActionItemType.ItemIsMode,
                ImageName = "BO_Department",
                PaintStyle = ActionItemPaintStyle.Image
            };
            _departmentFilterAction.Execute += DepartmentFilterAction_Execute;
        }

        protected override void OnActivated() {
            base.OnActivated();

            // The key is set to true explicitly for the phonebook views, because a false value
            // left over from a previous view would otherwise keep the action hidden.
            if (View.Id != "EmployeePhoneBook_ListView" && View.Id != "EmployeePhoneBook_CardView") {
                _departmentFilterAction.Active.SetItemValue("NotPhonebook", false);
                return;
            }

            _departmentFilterAction.Active.SetItemValue("NotPhonebook", true);
            
            // PopulateDepartments must run first, because SetDefaultDepartmentFilter reads
            // Items[0] and expects the "all" item there.
            PopulateDepartments();
            SetDefaultDepartmentFilter();
            CustomizeViewVariantAction();
        }

        private void CustomizeViewVariantAction() {
            var changeVariantController = Frame.GetController<ChangeVariantController>();
            if (changeVariantController != null && changeVariantController.ChangeVariantAction != null) {
                changeVariantController.ChangeVariantAction.Caption = "Prikaz";
                changeVariantController.ChangeVariantAction.ImageName = "Action_Change_State";
                changeVariantController.ChangeVariantAction.PaintStyle = ActionItemPaintStyle.Image;
            }
        }

        private void PopulateDepartments() {
            _departmentFilterAction.Items.Clear();
            
            var allDepartmentsItem = new ChoiceActionItem("Svi odjeli", null) {
                ImageName = "BO_Department"
            };
            _departmentFilterAction.Items.Add(allDepartmentsItem);

            // Only departments with IsActive true are listed, so an inactive department never gets
            // an item.
            var departments = ObjectSpace.GetObjects<Department>(CriteriaOperator.Parse("IsActive = true"));
            foreach (var dept in departments) {
                var item = new ChoiceActionItem(dept.LocalizedDisplayName, dept.Oid) {
                    ImageName = "BO_Department"
                };
                _departmentFilterAction.Items.Add(item);
            }
        }

        private void SetDefaultDepartmentFilter() {
            // The item at index 0 is the fallback, used when the user has no department or the
            // department is not in the active list.
            var defaultItem = _departmentFilterAction.Items[0]; // "Svi odjeli"
            
            var currentUser = ObjectSpace.GetObjectByKey<Employee>(Application.Security.UserId);
            if (currentUser != null && currentUser.Department != null) {
                foreach (ChoiceActionItem item in _departmentFilterAction.Items) {
                    // Equals compares the boxed Oid stored in the item data with the department's
                    // Oid, so the match is by key, not by object instance.
                    if (item.Data != null && item.Data.Equals(currentUser.Department.Oid)) {
                        defaultItem = item;
                        break;
                    }
                }
            }

            _departmentFilterAction.SelectedItem = defaultItem;
            ApplyFilter(defaultItem.Data);
        }

        private void DepartmentFilterAction_Execute(object sender, SingleChoiceActionExecuteEventArgs e) {
            ApplyFilter(e.SelectedChoiceActionItem.Data);
        }

        /// <summary>
        /// A null Oid removes the "DepartmentFilter" criterion entirely. Any other value sets a
        /// Department.Oid equality under the same key, so repeated choices replace the filter
        /// rather than adding to it.
        /// </summary>
        private void ApplyFilter(object departmentOid) {
            if (departmentOid == null) {
                View.CollectionSource.Criteria.Remove("DepartmentFilter");
            }
            else {
                View.CollectionSource.Criteria["DepartmentFilter"] = new BinaryOperator("Department.Oid", departmentOid);
            }
            
            // RefreshDataSource reloads the collection with the new criteria, and Refresh then
            // redraws the view.
            View.RefreshDataSource();
            View.Refresh();
        }
    }
}
