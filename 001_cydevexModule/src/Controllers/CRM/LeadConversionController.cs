/*
 * Offers a confirm-first action on a single Lead's detail view that converts the lead to a
 * customer and commits at once. The action is active only while the lead is not Won and has no
 * CustomerCompany. That state is recomputed on activation, on a current-object change, and when
 * either of those two properties changes on the current object. Execute repeats the check and
 * throws if the lead is already converted. It then calls ConvertLeadToCustomer, commits, refreshes
 * the view and reports the linked customer's name and OIB.
 */
using System;
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.Code.CRM;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.Persistent.Base;

namespace cydevex.Module.Controllers.CRM;

/// <summary>
/// Provides an action to convert a Lead to a Customer.
/// </summary>
public class LeadConversionController : ObjectViewController<DetailView, Lead>
{
    public LeadConversionController()
    {
        ConvertToCustomerAction = new SimpleAction(this, "Lead_ConvertToCustomer", PredefinedCategory.Edit)
        {
            Caption = "Pretvori u kupca (Akviziraj)",
            ToolTip = "Provjerava obavezne podatke, kreira ili povezuje postojećeg kupca te označava priliku kao akviziranu.",
            ImageName = "State_Validation_Valid",
            ConfirmationMessage = "Želite li akvizirati ovaj Lead i povezati ga s kupcem?",
            SelectionDependencyType = SelectionDependencyType.RequireSingleObject
        };

        ConvertToCustomerAction.Execute += ConvertToCustomerAction_Execute;
    }

    public SimpleAction ConvertToCustomerAction { get; }

    protected override void OnActivated()
    {
        base.OnActivated();

        // These subscriptions are removed in OnDeactivated, so a deactivated controller stops
        // reacting to changes.
        View.CurrentObjectChanged += View_CurrentObjectChanged;
        ObjectSpace.ObjectChanged += ObjectSpace_ObjectChanged;

        UpdateActionState();
    }

    protected override void OnDeactivated()
    {
        View.CurrentObjectChanged -= View_CurrentObjectChanged;
        ObjectSpace.ObjectChanged -= ObjectSpace_ObjectChanged;

        base.OnDeactivated();
    }

    private void View_CurrentObjectChanged(object? sender, EventArgs e)
    {
        UpdateActionState();
    }

    private void ObjectSpace_ObjectChanged(object? sender, ObjectChangedEventArgs e)
    {
        // Changes to other objects in the same object space are ignored.
        if (!ReferenceEquals(e.Object, ViewCurrentObject))
        {
            return;
        }
        // Only the two properties that feed canConvert trigger a recompute. Other edits do not.
        if (e.PropertyName == nameof(Lead.Status) || e.PropertyName == nameof(Lead.CustomerCompany))
        {
            UpdateActionState();
        }
    }

    private void UpdateActionState()
    {
        Lead? currentLead = ViewCurrentObject;
        bool canConvert = currentLead != null && currentLead.Status != LeadStatus.Won && currentLead.CustomerCompany == null;
        ConvertToCustomerAction.Active["CanConvertLead"] = canConvert;
    }

    private void ConvertToCustomerAction_Execute(object? sender, SimpleActionExecuteEventArgs e)
    {
        Lead? currentLead = ViewCurrentObject;
        if (currentLead == null)
        {
            return;
        }

        // This guard repeats the activation check at click time and blocks a second conversion.
        if (currentLead.Status == LeadStatus.Won || currentLead.CustomerCompany != null)
        {
            throw new UserFriendlyException("Ova prodajna prilika već je akvizirana.");
        }

        currentLead.ConvertLeadToCustomer();
        // CommitChanges saves the conversion together with any other unsaved edits in this object
        // space.
        ObjectSpace.CommitChanges();

        // After conversion the lead is Won or linked to a customer, so this call hides the action.
        UpdateActionState();
        View.Refresh(true);

        // If the conversion left CustomerCompany null, the name and OIB show up as empty text.
        Application.ShowViewStrategy.ShowMessage(
            $"Lead je uspješno akviziran i povezan s kupcem: {currentLead.CustomerCompany?.Name} " +
            $"(OIB: {currentLead.CustomerCompany?.Oib}).",
            InformationType.Success,
            4000,
            InformationPosition.Top
        );
    }
}
