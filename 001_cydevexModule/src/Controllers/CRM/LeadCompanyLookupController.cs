/*
 * Adds a detail-view action on Lead records that fills the lead's blank fields from a Croatian
 * court-register lookup keyed by the lead's OIB. The action is shown only for company leads and
 * greyed out for won leads, and this is evaluated once when the controller activates. On execute
 * the action disables itself and validates the OIB. It then gets a process-wide lookup service,
 * awaits a prepared import result and copies the company and address data into fields that are
 * still empty. Every failure ends as an on-screen error message, and the finally block re-enables
 * the action.
 */
#nullable enable
using System;
using System.Linq;
using System.Net.Http;
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.Code.CRM;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Services.CompanyLookup;
using cydevex.Module.Services.Models;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;

namespace cydevex.Module.Controllers.CRM;

public sealed class LeadCompanyLookupController : ObjectViewController<DetailView, Lead>
{
    /// <summary>
    /// A single HttpClient is shared by every controller instance and handed to the cached lookup
    /// service.
    /// </summary>
    private static readonly HttpClient HttpClient = new();
    /// <summary>
    /// ServiceLock guards the lazy creation of lookupService. Once that field is set it is returned
    /// to every caller for the rest of the process.
    /// </summary>
    private static readonly object ServiceLock = new();
    private static CroatianCompanyLookupService? lookupService;

    private readonly SimpleAction lookupAction;

    public LeadCompanyLookupController()
    {
        lookupAction = new SimpleAction(this, "LeadLookupCroatianCompany", DevExpress.Persistent.Base.PredefinedCategory.Tools)
        {
            Caption = "Dohvati podatke o tvrtki",
            ImageName = "Action_Refresh"
        };

        lookupAction.Execute += LookupAction_Execute;
    }

    protected override void OnActivated()
    {
        base.OnActivated();
        UpdateActionState();
    }

    private void UpdateActionState()
    {
        // Active["EntityType"] hides the action for non-company leads, while Enabled["Won"] keeps
        // it visible but disabled for won leads. Only OnActivated calls this method.
        Lead? lead = View?.CurrentObject as Lead;
        if (lead != null)
        {
            lookupAction.Active["EntityType"] = lead.EntityType == PartnerEntityType.Company;
            lookupAction.Enabled["Won"] = lead.Status != LeadStatus.Won;
        }
    }

    private static CroatianCompanyLookupService GetLookupService(IObjectSpace objectSpace)
    {
        ArgumentNullException.ThrowIfNull(objectSpace);

        lock (ServiceLock)
        {
            if (lookupService is not null)
            {
                return lookupService;
            }

            // Take(2) is enough to tell the three cases apart: no enabled HR court-register
            // settings, exactly one, or more than one. The country code is compared
            // case-insensitively.
            var registries = objectSpace.GetObjects<CompanyRegistrySettings>().Where(r => r.IsEnabled
                && r.RegistryType == Code.System.CompanyRegistryType.CroatianCourtRegister
                && string.Equals(r.CountryCode, "HR", StringComparison.OrdinalIgnoreCase)).Take(2).ToList();
            // Zero matches and two or more matches both raise a user-facing error, so no arbitrary
            // record is ever picked.
            if (registries.Count != 1)
            {
                throw new UserFriendlyException("Potrebno je konfigurirati točno jedan aktivan Sudski registar RH u CYDEVEX Postavkama.");
            }

            CompanyRegistrySettings settings = registries[0];
            // Missing credentials throw before lookupService is assigned, so a bad configuration
            // is never cached and the next call reads the settings again.
            if (string.IsNullOrWhiteSpace(settings.ClientId) || string.IsNullOrWhiteSpace(settings.ClientSecret))
            {
                throw new UserFriendlyException("Client ID i Client Secret nisu konfigurirani za Sudski registar RH.");
            }

            lookupService = new CroatianCompanyLookupService(HttpClient, settings.ClientId, settings.ClientSecret);
            return lookupService;
        }
    }

    private async void LookupAction_Execute(object? sender, SimpleActionExecuteEventArgs e)
    {
        // The "LookupRunning" key disables the action while the await is pending, which blocks
        // repeated clicks. The finally block restores it, including after the early returns below.
        lookupAction.Enabled["LookupRunning"] = false;

        try
        {
            object? currentObject = View?.CurrentObject;
            if (currentObject is not Lead lead) return;
            // Won status is checked again here because the action state is only computed on
            // activation.
            if (lead.Status == LeadStatus.Won) throw new UserFriendlyException("Podaci akviziranog Leada ne mogu se mijenjati.");
            string oib = OibValidator.NormalizeOib(lead.Oib);
            if (!OibValidator.IsValidOib(oib)) throw new UserFriendlyException("Unesite ispravan hrvatski OIB.");
            CompanyLookupImportService service = new(GetLookupService(ObjectSpace));
            CompanyLookupImportResult prepared = await service.PrepareAsync(ObjectSpace, "HR", oib);
            // If the user moved to another object while the lookup ran, the result is dropped
            // without any message.
            if (!ReferenceEquals(View?.CurrentObject, lead)) return;
            CompanyLookupResult company = prepared.Company;
            CompanyLookupAddressResult address = prepared.Address;
            // The register's TaxId must match the normalized OIB exactly (ordinal). On a mismatch
            // the whole response is rejected before any field is written.
            if (!string.Equals(company.TaxId, oib, StringComparison.Ordinal)) throw new UserFriendlyException("OIB u odgovoru registra ne odgovara traženom OIB-u.");
            // Each assignment fills only an empty or null field, so values the user typed are
            // kept. For example, a lead with a Name but no Email gets only its Email filled.
            if (string.IsNullOrWhiteSpace(lead.Name)) lead.Name = company.CompanyName;
            if (string.IsNullOrWhiteSpace(lead.FullCompanyName)) lead.FullCompanyName = company.FullCompanyName;
            if (string.IsNullOrWhiteSpace(lead.RegistrationNumber)) lead.RegistrationNumber = company.RegistrationNumber;
            if (string.IsNullOrWhiteSpace(lead.Address)) lead.Address = company.Address;
            if (string.IsNullOrWhiteSpace(lead.Email)) lead.Email = company.Email;
            if (lead.Country is null && address.Country is not null) lead.Country = address.Country;
            if (lead.County is null && address.County is not null) lead.County = address.County;
            if (lead.PostalCode is null && address.PostalCode is not null) lead.PostalCode = address.PostalCode;
            if (string.IsNullOrWhiteSpace(lead.City)) lead.City = company.City;
            if (string.IsNullOrWhiteSpace(lead.Place)) lead.Place = company.Place;
            // Nothing is committed here. The refresh only shows the filled values, and the user
            // saves them after reviewing.
            View?.Refresh();
            string message = "Podaci iz Sudskog registra su dohvaćeni. Pregledajte ih prije spremanja.";
            // Address warnings go after a blank line, one per line.
            if (address.Warnings.Count > 0) message += "\n\n" + string.Join("\n", address.Warnings);
            Application?.ShowViewStrategy.ShowMessage(message, InformationType.Success, 8000, InformationPosition.Top);
        }
        catch (Exception ex)
        {
            // UserFriendlyException text is shown as-is, and any other exception is shown with a
            // generic failure prefix. Errors stay on screen for 10 seconds.
            Application?.ShowViewStrategy.ShowMessage(ex is UserFriendlyException ? ex.Message : "Dohvat nije uspio: " + ex.Message, InformationType.Error, 10000, InformationPosition.Top);
        }
        finally
        {
            lookupAction.Enabled["LookupRunning"] = true;
        }
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing)
        {
            // The handler is detached when the controller is disposed.
            lookupAction.Execute -= LookupAction_Execute;
        }

        base.Dispose(disposing);
    }
}
