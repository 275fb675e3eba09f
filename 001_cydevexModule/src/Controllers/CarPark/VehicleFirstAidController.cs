/*
 * Adds an action on Vehicle detail views that records a new first-aid kit. The action sets
 * FirstAidKitExpiryDate to today plus a validity in years taken from CarPark settings. Settings
 * are looked up through the XPO session, or with a null session when the object space is not XPO.
 * The vehicle is only marked modified, and saving is left to the user.
 */
using System;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.Persistent.Base;
using cydevex.Module.BusinessObjects.CarPark;
using cydevex.Module.Code.CarPark;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Services.DocumentGeneration;
using cydevex.Module.Services.DocumentGeneration.Models;
using DevExpress.ExpressApp.Updating;


namespace cydevex.Module.Controllers.CarPark
{
    public class VehicleFirstAidController : ObjectViewController<DetailView, Vehicle>
    {
        public VehicleFirstAidController()
        {
            SimpleAction renewFirstAidAction = new SimpleAction(this, "RenewFirstAidKitAction", PredefinedCategory.Tools)
            {
                Caption = "Zamijenjen set prve pomoći",
                ToolTip = "Postavlja novi rok trajanja prve pomoći na temelju zadanih postavki u sustavu.",
                ImageName = "Security_ShieldCheck",
                ConfirmationMessage = "Želite li evidentirati ugradnju novog seta prve pomoći?"
            };

            renewFirstAidAction.Execute += RenewFirstAidAction_Execute;
        }

        private void RenewFirstAidAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            Vehicle vehicle = ViewCurrentObject;
            if (vehicle == null) return;

            // Dohvat postavki
            cydevex.Module.BusinessObjects.CarPark.CarPark_Settings settings = cydevex.Module.BusinessObjects.CarPark.CarPark_Settings.GetInstance(
                View.ObjectSpace is DevExpress.ExpressApp.Xpo.XPObjectSpace xOs ? xOs.Session : null);

            // Falls back to 5 years when no settings object is returned.
            int validityYears = settings?.FirstAidKitDefaultValidityYears ?? 5;

            // AddYears keeps the day and month from today, and 29 February becomes 28 February
            // when the target year is not a leap year.
            vehicle.FirstAidKitExpiryDate = DateTime.Today.AddYears(validityYears);

            // SetModified makes the view treat the vehicle as changed so it can be saved. Nothing
            // is committed here.
            View.ObjectSpace.SetModified(vehicle);
            // The new expiry date is shown as day.month.year.
            Application.ShowViewStrategy.ShowMessage($"Uspješno evidentiran novi set prve pomoći. Novi rok: {vehicle.FirstAidKitExpiryDate:dd.MM.yyyy}.", InformationType.Success, 3000);
        }
    }
}
