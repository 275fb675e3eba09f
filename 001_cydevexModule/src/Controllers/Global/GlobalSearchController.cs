/*
 * Replaces the search criteria that a list view's standard FilterController builds with a
 * case-insensitive match on several string members joined by OR. The handler is attached in
 * OnActivated and detached in OnDeactivated, so it is tied to the controller's active lifetime.
 * Each search collects string columns shown in the list and a fixed set of title properties
 * present on the type, keeps only persistent string members, and emits one Contains condition for
 * each.
 */
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.SystemModule;
using System.Collections.Generic;

namespace cydevex.Module.Controllers.Global;
public class GlobalSearchController : ViewController<ListView>
{
    /// <summary>
    /// Kept so that OnDeactivated detaches the handler from the same controller instance it was
    /// attached to.
    /// </summary>
    private FilterController _filterController;

    protected override void OnActivated()
    {
        base.OnActivated();
        // Pokušavamo pronaći standardni FilterController u Frameu
        _filterController = Frame.GetController<FilterController>();
        if (_filterController != null)
        {
            // If the frame has no FilterController, nothing is attached and search is left as it
            // is.
            _filterController.CustomBuildCriteria += FilterController_CustomBuildCriteria;
        }
    }

    private void FilterController_CustomBuildCriteria(object sender, CustomBuildCriteriaEventArgs e)
    {
        // An empty or whitespace search leaves Criteria and Handled untouched.
        if (string.IsNullOrWhiteSpace(e.SearchText))
            return;

        var typeInfo = View.ObjectTypeInfo;
        // A set, so a column that is also one of the title properties yields only one condition.
        var propertiesToSearch = new HashSet<string>();

        // 1. Sve string kolone iz modela ListView-a
        foreach (var column in View.Model.Columns)
        {
            var member = typeInfo.FindMember(column.PropertyName);
            // Columns whose property is not found on the type, or is not a string, are skipped.
            if (member != null && member.MemberType == typeof(string))
            {
                propertiesToSearch.Add(column.PropertyName);
            }
        }

        // 2. Standardna polja naziva, ako postoje na tipu
        string[] titleProps = { "Name", "NameEn", "NameDe", "TitleName", "TitleNameEn", "TitleNameDe" };
        foreach (var propName in titleProps)
        {
            // Title properties are added without a type check; step 3 filters them.
            if (typeInfo.FindMember(propName) != null)
            {
                propertiesToSearch.Add(propName);
            }
        }

        // 3. Gradimo kriterije (Case-Insensitive + Null-Safe) samo za perzistentna string polja
        var criteriaList = new List<CriteriaOperator>();
        foreach (var propName in propertiesToSearch)
        {
            var member = typeInfo.FindMember(propName);
            // Non-persistent members and title properties of a non-string type are dropped here.
            if (member != null && member.IsPersistent && member.MemberType == typeof(string))
            {
                string propertyPath = $"[{propName}]";
                // For "ab" on Name this gives Contains(Upper([Name]), Upper(?)), with ? bound to
                // "ab" as a parameter rather than pasted into the expression text.
                string criterionExpression = $"Contains(Upper({propertyPath}), Upper(?))";
                criteriaList.Add(CriteriaOperator.Parse(criterionExpression, e.SearchText));
            }
        }

        if (criteriaList.Count > 0)
        {
            // A row matches if any member contains the text; Handled is set only when at least one
            // condition was built.
            e.Criteria = new GroupOperator(GroupOperatorType.Or, criteriaList);
            e.Handled = true;
        }
    }

    protected override void OnDeactivated()
    {
        if (_filterController != null)
        {
            _filterController.CustomBuildCriteria -= FilterController_CustomBuildCriteria;
            // Nulled so that a second deactivation does not detach again.
            _filterController = null;
        }
        base.OnDeactivated();
    }
}
