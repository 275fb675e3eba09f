/*
 * Finalizes a Draft vehicle handover protocol; TargetObjectsCriteria enables the action only while
 * Status is Draft. Execute first requires at least 19 uploaded standard-inspection photos and both
 * driver signatures. It then builds a signature payload and stores its hash in VerificationHash,
 * stamps SignedOn and sets Status to Submitted. Finally it commits and refreshes the object space,
 * and the status change disables the action on this protocol.
 */
using System;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.Persistent.Base;
using cydevex.Module.BusinessObjects.CarPark;
using cydevex.Module.BusinessObjects.Common;
using cydevex.Module.Code.CarPark;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Services.DocumentGeneration;
using cydevex.Module.Services.DocumentGeneration.Models;

namespace cydevex.Module.Controllers.CarPark
{
    public class VehicleHandoverSignController : ObjectViewController<DetailView, VehicleHandoverProtocol>
    {
        public VehicleHandoverSignController()
        {
            SimpleAction finalizeAction = new SimpleAction(
                this,
                "FinalizeHandoverProtocolAction",
                PredefinedCategory.Tools
            )
            {
                Caption = "Zaključi i potpiši zapisnik",
                ToolTip = "Provjerava potpise i fotodokumentaciju, stvara digitalni hash i šalje na generiranje PDF-a.",
                ImageName = "Security_Key",
                ConfirmationMessage = "Želite li trajno zaključati i digitalno potpisati ovaj zapisnik? Daljnje izmjene više neće biti moguće.",
                TargetObjectsCriteria = "Status = 'Draft'"
            };

            finalizeAction.Execute += FinalizeAction_Execute;
        }

        private void FinalizeAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            VehicleHandoverProtocol protocol = ViewCurrentObject;
            if (protocol == null) return;

            // 1. Provjera kompletnosti fotografija
            int uploadedCount = 0;
            // Only photos in the StandardInspection category that are flagged as uploaded count.
            // Photos in other categories are ignored.
            foreach (VehicleHandoverPhoto photo in protocol.Photos)
            {
                if (photo.Category == HandoverPhotoCategory.StandardInspection && photo.IsUploaded)
                {
                    uploadedCount++;
                }
            }

            // Fewer than 19 counted photos stops the process and reports the count. Nineteen or
            // more passes.
            if (uploadedCount < 19)
            {
                throw new UserFriendlyException(
                    $"Nisu učitane sve obavezne fotografije vozila (učitano {uploadedCount}/19)."
                );
            }

            // 2. Provjera digitalnih potpisa
            if (protocol.ReleasingDriverSignature == null || protocol.ReceivingDriverSignature == null)
            {
                // Both signatures are required; if either one is null, finalization stops before
                // any field changes.
                throw new UserFriendlyException(
                    "Oba potpisa (predavatelja i preuzimatelja) moraju biti unesena prije zaključavanja."
                );
            }

            // 3. Kreiranje hasha digitalnog potpisa
            var payload = SignaturePayloadBuilder.BuildPayload(protocol);
            // The payload is built before SignedOn and Status are assigned below.
            protocol.VerificationHash = DocumentSigner.CreateSignatureFromObject(DocumentSigner.DocumentType.VehicleHandover, payload);
            // SignedOn uses local server time, not UTC.
            protocol.SignedOn = System.DateTime.Now;

            // 4. Postavljanje statusa na Submitted
            protocol.Status = HandoverStatus.Submitted;

            // The hash, the timestamp and the Submitted status are saved in one commit. Refresh
            // then reloads the object space, so the view shows the stored state.
            View.ObjectSpace.CommitChanges();
            View.ObjectSpace.Refresh();

            Application.ShowViewStrategy.ShowMessage("Zapisnik je uspješno potpisan i poslan u red za generiranje PDF-a i slanje e-mail obavijesti.", InformationType.Success, 3000);
        }
    }
}
