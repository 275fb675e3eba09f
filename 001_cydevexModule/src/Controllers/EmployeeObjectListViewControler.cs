/*
 * Adds two single-choice filter actions to the employee list view: one lists contract types and
 * one lists departments, and each starts with an item that clears its filter. Each time the
 * controller activates, PopulateFilterAction rebuilds both item lists from the view's object
 * space, sorted by name. It stores each record's Oid as the item's Data. Choosing an item runs the
 * matching Execute handler, which writes or removes its own named entry in the collection source
 * criteria. The two filters live under separate keys, so both can be set at once.
 */
using System;
using System.Linq;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Templates;
using cydevex.Module.BusinessObjects.HR;
using DevExpress.Persistent.Base;

namespace cydevex.Module.Controllers
{
    public class EmployeeObjectListViewControler : ObjectViewController<ListView, Employee>
    {
        private readonly SingleChoiceAction filterContractTypeAction;
        private readonly SingleChoiceAction filterDepartmentAction;

        public EmployeeObjectListViewControler()
        {
            // ItemIsMode keeps the chosen item shown as the current mode, and TargetViewId limits
            // the action to the view with that id.
            filterContractTypeAction = new SingleChoiceAction(this, "FilterEmployeeByContractType", PredefinedCategory.Filters)
            {
                Caption = "Vrsta ugovora",
                ToolTip = "Filtriraj zaposlenike prema tipu ugovora",
                ItemType = SingleChoiceActionItemType.ItemIsMode,
                PaintStyle = ActionItemPaintStyle.CaptionAndImage,
                ImageName = "Action_Filter",
                TargetViewId = "Employee_ListView"
            };
            filterContractTypeAction.Execute += FilterContractTypeAction_Execute;

            filterDepartmentAction = new SingleChoiceAction(this, "FilterPEmployeeByDepartment", PredefinedCategory.Filters)
            {
                Caption = "Odjel",
                ToolTip = "Filtriraj zaposlenike prema odjelu",
                ItemType = SingleChoiceActionItemType.ItemIsMode,
                PaintStyle = ActionItemPaintStyle.CaptionAndImage,
                ImageName = "Action_Filter",
                TargetViewId = "Employee_ListView"
            };
            filterDepartmentAction.Execute += FilterDepartmentAction_Execute;
        }

        private void FilterDepartmentAction_Execute(object sender, SingleChoiceActionExecuteEventArgs e)
        {
            // The criteria entry is addressed by this key, so choosing another department replaces
            // the earlier one instead of adding a second condition.
            string filterKey = "PhonebookDepartmentDynamicFilter";

            // Only the clear item has null Data, so it removes the department entry and leaves the
            // contract-type entry untouched.
            if (e.SelectedChoiceActionItem.Data is null)
            {
                View.CollectionSource.Criteria.Remove(filterKey);
                return;
            }

            // Data holds the department Oid stored by PopulateFilterAction, and the cast expects
            // it to be a Guid.
            Guid selectedDeptId = (Guid)e.SelectedChoiceActionItem.Data;
            View.CollectionSource.Criteria[filterKey] = CriteriaOperator.Parse("Department.Oid = ?", selectedDeptId);
        }

        protected override void OnActivated()
        {
            base.OnActivated();
            // The lists are filled here rather than in the constructor because ObjectSpace comes
            // from the view, which the constructor does not have yet.
            PopulateFilterAction();
        }

        private void PopulateFilterAction()
        {

            // Clearing first keeps the items from being added twice when the controller activates
            // again.
            filterContractTypeAction.Items.Clear();

            var clearItem = new ChoiceActionItem("Svi (bez filtera)", null);
            clearItem.ImageName = "Action_Clear"; 
            filterContractTypeAction.Items.Add(clearItem);

            var contractTypes = ObjectSpace.GetObjects<ContractType>()
                                           .OrderBy(c => c.Name)
                                           .ToList();

            foreach (var cType in contractTypes)
            {
                var actionItem = new ChoiceActionItem(cType.Name, cType.Oid);
                actionItem.ImageName = "BO_Contract"; 
                filterContractTypeAction.Items.Add(actionItem);
            }
            // Index 0 is the clear item, so after every rebuild the action shows the unfiltered
            // choice.
            filterContractTypeAction.SelectedIndex = 0;

            filterDepartmentAction.Items.Clear();
            var deptClearItem = new ChoiceActionItem("Svi odjeli", null);
            deptClearItem.ImageName = "Action_Clear";
            filterDepartmentAction.Items.Add(deptClearItem);

            var departments = ObjectSpace.GetObjects<Department>().OrderBy(d => d.Name).ToList();
            foreach (var dep in departments)
            {
                var actionItem = new ChoiceActionItem(dep.Name, dep.Oid);
                actionItem.ImageName = "BO_Department";
                filterDepartmentAction.Items.Add(actionItem);
            }
            filterDepartmentAction.SelectedIndex = 0;
        }

        private void FilterContractTypeAction_Execute(object? sender, SingleChoiceActionExecuteEventArgs e)
        {
            string filterKey = "ContractTypeDynamicFilter";

            if (e.SelectedChoiceActionItem.Data is null)
            {
                View.CollectionSource.Criteria.Remove(filterKey);
                return;
            }

            Guid selectedTypeId = (Guid)e.SelectedChoiceActionItem.Data;

            // For example, an item whose Data is some Guid g stores the criterion ContractType.Oid
            // = g under ContractTypeDynamicFilter, replacing any earlier contract-type choice.
            View.CollectionSource.Criteria[filterKey] = CriteriaOperator.Parse("ContractType.Oid = ?", selectedTypeId);
        }
    }
}
