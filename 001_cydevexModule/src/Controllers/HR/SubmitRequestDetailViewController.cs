/*
 * Adds submit, cancel, approve and deny buttons to absence request detail views. Each button
 * changes the request's Status and timestamps, commits, shows a message and closes the view.
 * Submit, and approve from Draft, first run ValidateRequest, which throws a UserFriendlyException
 * to stop the action before anything is changed or saved. The submit and approve confirmation
 * texts are rebuilt when the current object changes or when StartDate, EndDate, Employee or
 * AbsenceType changes; a sentence is appended when more than one document is expected. On
 * activation, a new request opened outside the HR and manager views also gets the Employee keyed
 * by the current user's id.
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
using cydevex.Module.Code.HR.Absence;

namespace cydevex.Module.Controllers.HR
{
    public class SubmitRequestDetailViewController : ObjectViewController<DetailView, AbsenceRequest>
    {
        /// <summary>
        /// These two are kept as fields, unlike cancel and deny, because
        /// UpdateActionConfirmationMessage rewrites their confirmation texts after construction.
        /// </summary>
        private SimpleAction approveAction;
        private SimpleAction submitAction;

        /// <summary>
        /// These base texts are reused at runtime with a year-split suffix appended, so the
        /// initializer values below are overwritten once the view activates.
        /// </summary>
        private const string SubmitConfirmation = "Želite li poslati zahtjev na odobrenje?";
        private const string ApproveConfirmation = "Želite li odobriti ovaj zahtjev?";
        private const string ApprovePastConfirmation = "PAŽNJA: Unosite odsustvo s datumom u PROŠLOSTI! Jeste li sigurni da želite nastaviti i odmah odobriti ovaj zahtjev?";

        public SubmitRequestDetailViewController()
        {
            // Shown only on AbsenceRequest_DetailView and only for Draft requests. The
            // confirmation text set here is the starting text, before any year-split suffix is
            // added.
            submitAction = new SimpleAction(this, "SubmitRequestDetail", DevExpress.Persistent.Base.PredefinedCategory.RecordEdit)
            {
                Caption = "Pošalji zahtjev",
                ConfirmationMessage = SubmitConfirmation,
                ImageName = "Actions_Send",
                TargetObjectsCriteria = "Status == 'Draft'",
                ToolTip = "Validira zahtjev, šalje na odobrenje i zatvara prozor.",
                TargetViewId = "AbsenceRequest_DetailView"
            };
            submitAction.Execute += SubmitAction_Execute;

            // Allowed from every listed status, including Approved and Rejected, so a request that
            // has already been decided can still be cancelled.
            var cancelAction = new SimpleAction(this, "CancelRequestDetail", DevExpress.Persistent.Base.PredefinedCategory.RecordEdit)
            {
                Caption = "Storniraj",
                ConfirmationMessage = "Jeste li sigurni da želite stornirati ovaj zahtjev?",
                ImageName = "Cancel",
                TargetObjectsCriteria = "Status == 'Draft' Or Status == 'Submitted' Or Status == 'Approved' Or Status == 'Rejected'",
                ToolTip = "Stornira zahtjev, automatski vraća dane i zatvara prozor.",
                TargetViewId = "AbsenceRequest_DetailView"
            };
            cancelAction.Execute += CancelAction_Execute;

            // Approve accepts Draft as well as Submitted, so the HR and manager views can record
            // and approve a request in one step. ApproveAction_Execute handles that Draft path
            // separately.
            approveAction = new SimpleAction(this, "ApproveRequestDetail", DevExpress.Persistent.Base.PredefinedCategory.RecordEdit)
            {
                Caption = "Odobri",
                ConfirmationMessage = ApproveConfirmation,
                ImageName = "BO_Validation",
                TargetObjectsCriteria = "Status == 'Submitted' Or Status == 'Draft'",
                ToolTip = "Odobrava zahtjev i bilježi vrijeme.",
                TargetViewId = "AbsenceRequestHr_DetailView;AbsenceRequestManager_DetailView"
            };
            approveAction.Execute += ApproveAction_Execute;

            var denyAction = new SimpleAction(this, "DenyRequestDetail", DevExpress.Persistent.Base.PredefinedCategory.RecordEdit)
            {
                Caption = "Odbij",
                ConfirmationMessage = "Jeste li sigurni da želite odbiti ovaj zahtjev?",
                ImageName = "State_Validation_Invalid",
                TargetObjectsCriteria = "Status == 'Submitted'",
                ToolTip = "Odbija zahtjev. Komentar voditelja je obavezan.",
                TargetViewId = "AbsenceRequestHr_DetailView;AbsenceRequestManager_DetailView"
            };
            denyAction.Execute += DenyAction_Execute;
        }

        protected override void OnActivated()
        {
            base.OnActivated();
            // Both subscriptions are removed in OnDeactivated and must stay paired with it.
            ObjectSpace.ObjectChanged += ObjectSpace_ObjectChanged;
            View.CurrentObjectChanged += View_CurrentObjectChanged;
            UpdateActionConfirmationMessage();
            InitializeEmployeeForNewRequest();
        }

        private void InitializeEmployeeForNewRequest()
        {
            // Limit this auto-population to standard employee operations (e.g., creating via ListView "New")
            // Do not apply to privileged operational/management user views
            if (View.Id == "AbsenceRequestHr_DetailView" || View.Id == "AbsenceRequestManager_DetailView")
            {
                return;
            }

            // Only a new, unsaved request with no employee is filled in. Existing requests, and
            // new ones that already have an employee, are left unchanged.
            var request = ViewCurrentObject;
            if (request != null && ObjectSpace.IsNewObject(request) && request.Employee == null)
            {
                var userId = Application.Security.UserId;
                if (userId != null)
                {
                    // Looks up the Employee whose key equals the logged-on user's id. If no such
                    // Employee exists, the field stays empty.
                    var employee = ObjectSpace.GetObjectByKey<Employee>(userId);
                    if (employee != null)
                    {
                        request.Employee = employee;
                    }
                }
            }
        }

        private void UpdateActionConfirmationMessage()
        {
            var request = ViewCurrentObject;
            if (request == null) return;

            string suffix = SplitSentence(request);

            if (approveAction != null)
            {
                // A Draft request that starts before today gets the stronger past-date warning,
                // because approving a Draft skips the future-date check that submission applies.
                // Example: a Draft with StartDate yesterday shows ApprovePastConfirmation followed
                // by any suffix.
                string baseMessage = (request.Status == AbsenceStatus.Draft && request.StartDate < DateTime.Today) ? ApprovePastConfirmation : ApproveConfirmation;
                approveAction.ConfirmationMessage = baseMessage + suffix;
            }

            if (submitAction != null)
            {
                submitAction.ConfirmationMessage = SubmitConfirmation + suffix;
            }
        }

        private static string SplitSentence(AbsenceRequest request)
        {
            // n comes from the request. A value of 0 or 1, or a negative one, returns no sentence,
            // so the confirmation text stays the plain base text.
            int n = request.GetExpectedDocumentCount();
            if (n <= 1) return string.Empty;

            int mod10 = n % 10;
            int mod100 = n % 100;
            // Chooses the Croatian plural form: endings 2 to 4 take one form unless the number
            // ends in 12 to 14. Examples: n=2 gives mod10=2 and mod100=2, so "dokumenta"; n=12
            // gives mod100=12, so "dokumenata"; n=23 gives "dokumenta"; n=5 gives "dokumenata".
            string noun = (mod10 >= 2 && mod10 <= 4 && (mod100 < 12 || mod100 > 14)) ? "dokumenta" : "dokumenata";
            return $" Nakon odobrenja zahtjev će biti podijeljen na {n} {noun}, po jedan za svaku godinu godišnjeg odmora.";
        }

        protected override void OnDeactivated()
        {
            ObjectSpace.ObjectChanged -= ObjectSpace_ObjectChanged;
            View.CurrentObjectChanged -= View_CurrentObjectChanged;
            base.OnDeactivated();
        }

        private void ObjectSpace_ObjectChanged(object sender, ObjectChangedEventArgs e)
        {
            // Only edits to these four properties trigger a rebuild. Change events from any object
            // in the object space arrive here and are filtered by property name alone.
            if (e.PropertyName == nameof(AbsenceRequest.StartDate) ||
                e.PropertyName == nameof(AbsenceRequest.EndDate) ||
                e.PropertyName == nameof(AbsenceRequest.Employee) ||
                e.PropertyName == nameof(AbsenceRequest.AbsenceType))
            {
                UpdateActionConfirmationMessage();
            }
        }

        private void View_CurrentObjectChanged(object sender, EventArgs e)
        {
            UpdateActionConfirmationMessage();
        }

        private void SubmitAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            var request = ViewCurrentObject;
            if (request == null) return;

            // Submission also requires a StartDate no earlier than today. ValidateRequest throws
            // before Status is touched, so a failed check leaves the request unchanged.
            ValidateRequest(request, enforceFutureDate: true);

            request.Status = AbsenceStatus.Submitted;
            request.RequestDate = DateTime.Now;
            // CommitChanges runs before the message and the close, so if saving throws, no success
            // message is shown and the view stays open.
            ObjectSpace.CommitChanges();

            Application.ShowViewStrategy.ShowMessage("Zahtjev je uspješno poslan.", InformationType.Success, 5000, InformationPosition.Top);
            View.Close();
        }

        private void CancelAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            var request = ViewCurrentObject;
            if (request == null) return;

            // No validation runs here; the status criteria on the action are the only gate.
            request.Status = AbsenceStatus.Cancelled;
            request.ResponseDate = DateTime.Now;
            ObjectSpace.CommitChanges();

            Application.ShowViewStrategy.ShowMessage("Zahtjev je uspješno storniran.", InformationType.Success, 5000, InformationPosition.Top);
            View.Close();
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
            // Self-approval is allowed only when the HR settings exist and list the request's
            // employee among the allowed employees.
            var isSelfApprovalAllowed = settings != null && settings.SelfApprovalAllowedEmployees.Any(emp => emp.Oid == request.Employee.Oid);

            if (!isSelfApprovalAllowed && request.Employee != null)
            {
                // Compares the employee's Oid with the user id as strings. The check therefore
                // matches only when both give the same text for the same key.
                var currentUserOid = Application.Security.UserId.ToString();
                if (request.Employee.Oid.ToString() == currentUserOid)
                {
                    if (request.Status == AbsenceStatus.Draft)
                    {
                        throw new UserFriendlyException("Ne možete direktno odobriti vlastiti zahtjev. Molimo koristite redovni gumb 'Pošalji zahtjev'.");
                    }
                    throw new UserFriendlyException("Ne možete odobriti vlastiti zahtjev.");
                }
            }

            // Direct approval from Draft validates without the future-date rule. It then fills in
            // the fields that submission would have set and falls through to the common approve
            // steps below.
            if (request.Status == AbsenceStatus.Draft)
            {
                ValidateRequest(request);
                request.EmailSent = DateTime.Now; // Bypass email notification for direct approval
                request.RequestDate = DateTime.Now; // Mark as submitted/created now
                // Keeps any existing manager comment and adds a note line after it.
                if (string.IsNullOrWhiteSpace(request.ManagerComment))
                {
                    request.ManagerComment = "Uneseno i odobreno direktno (HR/Uprava/Voditelj).";
                }
                else
                {
                    request.ManagerComment += Environment.NewLine + "(Uneseno i odobreno direktno - HR/Uprava/Voditelj)";
                }
            }

            request.Status = AbsenceStatus.Approved;
            request.ResponseDate = DateTime.Now;
            ObjectSpace.CommitChanges();

            Application.ShowViewStrategy.ShowMessage("Zahtjev je odobren.", InformationType.Success, 5000, InformationPosition.Top);
            View.Close();
        }

        private void DenyAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            var request = ViewCurrentObject;
            if (request == null) return;

            // The comment must already be typed in the view before clicking. A blank comment
            // throws, and nothing is changed or saved.
            if (string.IsNullOrWhiteSpace(request.ManagerComment))
            {
                throw new UserFriendlyException("Komentar voditelja je obavezan prilikom odbijanja zahtjeva. Molimo unesite razlog.");
            }

            request.Status = AbsenceStatus.Rejected;
            request.ResponseDate = DateTime.Now;
            ObjectSpace.CommitChanges();

            Application.ShowViewStrategy.ShowMessage("Zahtjev je odbijen.", InformationType.Warning, 5000, InformationPosition.Top);
            View.Close();
        }

        /// <summary>
        /// Checks run in order and the first failure throws. Weekend and holiday checks compare
        /// calendar days, while the overlap query compares the stored date values.
        /// </summary>
        private void ValidateRequest(AbsenceRequest request, bool enforceFutureDate = false)
        {
            if (request.Manager == null)
            {
                throw new UserFriendlyException("Zahtjev mora imati definiranog voditelja (Manager).");
            }

            if (enforceFutureDate && request.StartDate < DateTime.Today)
            {
                throw new UserFriendlyException("Zahtjev se može poslati samo za buduće datume.");
            }

            if (request.StartDate.DayOfWeek == DayOfWeek.Saturday || request.StartDate.DayOfWeek == DayOfWeek.Sunday)
            {
                throw new UserFriendlyException("Datum početka ne može padati na vikend.");
            }

            if (request.EndDate.DayOfWeek == DayOfWeek.Saturday || request.EndDate.DayOfWeek == DayOfWeek.Sunday)
            {
                throw new UserFriendlyException("Datum završetka ne može padati na vikend.");
            }

            // Fetches only holidays falling on the start or end date. The second Select drops any
            // time part so that Contains matches StartDate.Date and EndDate.Date.
            var holidaysInRange = ObjectSpace.GetObjectsQuery<Holidays>()
                .Where(h => h.Date == request.StartDate.Date || h.Date == request.EndDate.Date)
                .Select(h => h.Date)
                .ToList()
                .Select(d => d.Date)
                .ToList();

            if (holidaysInRange.Contains(request.StartDate.Date))
            {
                throw new UserFriendlyException("Datum početka ne može padati na praznik.");
            }

            if (holidaysInRange.Contains(request.EndDate.Date))
            {
                throw new UserFriendlyException("Datum završetka ne može padati na praznik.");
            }

            if (request.TotalDays <= 0)
            {
                throw new UserFriendlyException("Zahtjev ne sadrži radne dane.");
            }

            if (request.Manager == null)
            {
                throw new UserFriendlyException("Zaposleniku nije dodijeljen voditelj.");
            }

            // Two ranges overlap when each starts on or before the other ends. Example: an
            // existing 3–7 and a new 7–10 overlap on day 7. Only Submitted and Approved requests
            // count, and the request itself is excluded by its Oid.
            var hasOverlap = ObjectSpace.GetObjectsQuery<AbsenceRequest>()
                .Any(r => r.Employee.Oid == request.Employee.Oid &&
                          r.Oid != request.Oid &&
                          (r.Status == AbsenceStatus.Submitted || r.Status == AbsenceStatus.Approved) &&
                          r.StartDate <= request.EndDate &&
                          r.EndDate >= request.StartDate);

            if (hasOverlap)
            {
                throw new UserFriendlyException("Zaposlenik već ima poslan ili odobren zahtjev koji se preklapa s ovim periodom.");
            }

            // Vacation requests are checked by AbsenceBalanceService and skip the per-year balance
            // lookup below.
            if (request.AbsenceType?.Category == AbsenceCategory.Vacation)
            {
                AbsenceBalanceService.EnsureAvailable(request);
                return;
            }

            // Every other type needs an AbsenceBalance for the start date's year. A missing
            // balance throws even when the type has no day limit checked afterwards.
            int year = request.StartDate.Year;
            var balance = ObjectSpace.FindObject<AbsenceBalance>(
                CriteriaOperator.Parse("Employee = ? And Year = ?", request.Employee, year))
                ?? throw new UserFriendlyException($"Nije pronađen saldo za {year}. godinu.");

            // Only PaidLeave is compared against the remaining days. Example: TotalDays 5 with 3
            // days remaining throws.
            if (request.AbsenceType != null && request.AbsenceType.Category == AbsenceCategory.PaidLeave && request.TotalDays > balance.PaidVacationDaysRemaining)
            {
                throw new UserFriendlyException($"Nedovoljno dana plaćenog dopusta. Preostalo: {balance.PaidVacationDaysRemaining}.");
            }
        }
    }
}
