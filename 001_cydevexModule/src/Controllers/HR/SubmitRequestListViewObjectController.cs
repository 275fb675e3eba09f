/*
 * Adds cancel, approve and deny buttons to absence request list views, each acting on the single
 * selected request. Each handler commits, refreshes the object space so the list shows the saved
 * state, and shows a message. Deny opens a popup built on a separate DenyReasonParameters object,
 * and the typed comment is copied onto the request when the popup is accepted. Unlike the detail
 * view, these handlers run no date, holiday, overlap or balance checks, and approval is offered
 * only for Submitted requests.
 */
using System;
using System.Linq;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using cydevex.Module.BusinessObjects;
using cydevex.Module.BusinessObjects.HR;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Xpo;
using DevExpress.Data.Filtering;
using cydevex.Module.Code.HR;

namespace cydevex.Module.Controllers.HR
{
    public class SubmitRequestListViewObjectController : ObjectViewController<ListView, AbsenceRequest>
    {
        public SubmitRequestListViewObjectController()
        {
            // RequireSingleObject means exactly one row is selected when the action runs, so the
            // handlers read that request from ViewCurrentObject.
            var cancelAction = new SimpleAction(this, "CancelRequestList", DevExpress.Persistent.Base.PredefinedCategory.RecordEdit)
            {
                Caption = "Storniraj",
                ConfirmationMessage = "Jeste li sigurni da želite stornirati označeni zahtjev?",
                ImageName = "Cancel",
                SelectionDependencyType = SelectionDependencyType.RequireSingleObject,
                TargetObjectsCriteria = "Status == 'Draft' Or Status == 'Submitted' Or Status == 'Approved' Or Status == 'Rejected'",
                ToolTip = "Stornira zahtjev i vraća dane u saldu.",
                TargetViewId = "AbsenceRequest_ListView"
            };
            cancelAction.Execute += CancelAction_Execute;

            var approveAction = new SimpleAction(this, "ApproveRequestList", DevExpress.Persistent.Base.PredefinedCategory.RecordEdit)
            {
                Caption = "Odobri",
                ConfirmationMessage = "Želite li odobriti označeni zahtjev?",
                ImageName = "BO_Validation",
                SelectionDependencyType = SelectionDependencyType.RequireSingleObject,
                TargetObjectsCriteria = "Status == 'Submitted'",
                ToolTip = "Odobrava zahtjev.",
                TargetViewId = "AbsenceRequestToApproveListView;AbsenceRequestAll_ListView;AbsenceRequestManager_ListView"
            };
            approveAction.Execute += ApproveAction_Execute;

            var denyAction = new PopupWindowShowAction(this, "DenyRequestList", DevExpress.Persistent.Base.PredefinedCategory.RecordEdit)
            {
                Caption = "Odbij",
                ImageName = "State_Validation_Invalid",
                SelectionDependencyType = SelectionDependencyType.RequireSingleObject,
                TargetObjectsCriteria = "Status == 'Submitted'",
                ToolTip = "Odbija zahtjev. Otvara prozor za obavezan unos komentara.",
                TargetViewId = "AbsenceRequestToApproveListView;AbsenceRequestAll_ListView;AbsenceRequestManager_ListView"
            };
            denyAction.CustomizePopupWindowParams += DenyAction_CustomizePopupWindowParams;
            denyAction.Execute += DenyAction_Execute;
        }

        private void CancelAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            var request = ViewCurrentObject;
            if (request == null) return;

            request.Status = AbsenceStatus.Cancelled;
            request.ResponseDate = DateTime.Now;
            ObjectSpace.CommitChanges();
            // Refresh reloads objects after the commit so the list reflects the saved status.
            ObjectSpace.Refresh();

            Application.ShowViewStrategy.ShowMessage("Zahtjev je uspješno storniran.", InformationType.Success, 5000, InformationPosition.Top);
        }

        private void ApproveAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            var request = ViewCurrentObject;
            if (request == null) return;

            if (request.Employee == null)
            {
                throw new UserFriendlyException("Zahtjev nema dodijeljenog zaposlenika.");
            }

            var settings = HR_Settings.GetInstance(ObjectSpace);
            // Same self-approval rule as in the detail view: it is allowed only when the settings
            // list the request's employee.
            var isSelfApprovalAllowed = settings != null && settings.SelfApprovalAllowedEmployees.Any(emp => emp.Oid == request.Employee.Oid);

            if (!isSelfApprovalAllowed && request.Employee != null)
            {
                var currentUserOid = Application.Security.UserId.ToString();
                // Compares the employee's Oid with the user id as strings. The check therefore
                // matches only when both give the same text for the same key.
                if (request.Employee.Oid.ToString() == currentUserOid)
                {
                    throw new UserFriendlyException("Ne možete odobriti vlastiti zahtjev jer nemate pravo samoodobravanja.");
                }
            }
            request.Status = AbsenceStatus.Approved;
            request.ResponseDate = DateTime.Now;
            ObjectSpace.CommitChanges();
            ObjectSpace.Refresh();

            Application.ShowViewStrategy.ShowMessage("Zahtjev je odobren.", InformationType.Success, 5000, InformationPosition.Top);
        }

        private void DenyAction_CustomizePopupWindowParams(object sender, CustomizePopupWindowParamsEventArgs e)
        {
            // The parameter object lives in its own object space, apart from the list's. Because
            // SaveOnAccept is false, accepting the popup does not save it; it only carries the
            // typed comment.
            var os = Application.CreateObjectSpace(typeof(DenyReasonParameters));
            var param = os.CreateObject<DenyReasonParameters>();
            DetailView dv = Application.CreateDetailView(os, param);
            dv.ViewEditMode = DevExpress.ExpressApp.Editors.ViewEditMode.Edit;
            e.View = dv;
            e.DialogController.SaveOnAccept = false;
        }

        private void DenyAction_Execute(object sender, PopupWindowShowActionExecuteEventArgs e)
        {
            // The comment is checked before the request is touched, so a blank entry throws and
            // the request stays unchanged.
            var param = (DenyReasonParameters)e.PopupWindowViewCurrentObject;

            if (string.IsNullOrWhiteSpace(param.Komentar))
            {
                throw new UserFriendlyException("Komentar voditelja je obavezan! Molimo upišite razlog odbijanja.");
            }

            var request = ViewCurrentObject;
            if (request == null) return;

            // Any earlier manager comment is replaced, not appended, unlike direct approval in the
            // detail view.
            request.ManagerComment = param.Komentar;
            request.Status = AbsenceStatus.Rejected;
            request.ResponseDate = DateTime.Now;
            ObjectSpace.CommitChanges();
            ObjectSpace.Refresh();

            Application.ShowViewStrategy.ShowMessage("Zahtjev je odbijen.", InformationType.Warning, 5000, InformationPosition.Top);
        }
    }
}
