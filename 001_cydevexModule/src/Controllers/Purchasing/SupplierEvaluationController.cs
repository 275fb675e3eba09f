using cydevex.Module.BusinessObjects.ApplicationBehavior;
using cydevex.Module.BusinessObjects.Pages;
using cydevex.Module.BusinessObjects.Purchasing;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.Code.Purchasing;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.ReportsV2;
using DevExpress.Persistent.Base;
using Microsoft.Extensions.DependencyInjection;
using System;
using System.Text;

namespace cydevex.Module.Controllers.Purchasing
{
    /// <summary>
    /// Kontroler za evaluaciju dobavljača.
    /// Upravlja workflow procesom: Draft → Submitted → SpecialistApproved → Approved
    /// 
    /// WORKFLOW:
    /// 1. Draft - Specijalist kreira evaluaciju
    /// 2. Submitted - Predana na odobrenje
    /// 3. SpecialistApproved - Specijalist nabave odobrio (može izmijeniti ocjene)
    /// 4. Approved - Direktor konačno odobrio (potpisan dokument, zaključano)
    /// 
    /// SIGNiRANJE:
    /// - specijalist potpisuje obrazac tj odobrava ga
    /// - direktor usvaja i potpisuje
    /// </summary>
    public class SupplierEvaluationController : ObjectViewController<DetailView, SupplierEvaluation>
    {
        /// <summary>
        /// Actions for the evaluation workflow; each approval action is offered only in its
        /// matching status.
        /// </summary>
        private SingleChoiceAction setPeriodAction;
        private SimpleAction submitAction;
        private SimpleAction approveSpecialistAction;
        private SimpleAction approveDirectorAction;
        private SimpleAction printReportAction;

        public SupplierEvaluationController()
        {
            // Restates the type already given by the generic argument.
            TargetObjectType = typeof(SupplierEvaluation);

            // 1. Akcija: Odredi period
            setPeriodAction = new SingleChoiceAction(this, "SetEvaluationPeriodAction", PredefinedCategory.Edit);
            setPeriodAction.Caption = "Odredi period";
            setPeriodAction.ToolTip = "Odaberite period evaluacije";
            // ItemIsOperation makes each choice run Execute immediately rather than staying
            // selected.
            setPeriodAction.ItemType = SingleChoiceActionItemType.ItemIsOperation;
            setPeriodAction.ImageName = "Actions_Calendar";
            setPeriodAction.Execute += SetPeriodAction_Execute;

            submitAction = new SimpleAction(this, "SubmitEvaluationAction", PredefinedCategory.Edit);
            submitAction.Caption = "Predaj na odobrenje";
            submitAction.ToolTip = "Predaj dokument na odobrenje specijalistu";
            // Submit only changes the status and does not commit, so the change is saved with the
            // view's next save.
            submitAction.TargetObjectsCriteria = "Status = 'Draft'";
            submitAction.ImageName = "Actions_Arrow1Right";
            submitAction.Execute += SubmitAction_Execute;

            approveSpecialistAction = new SimpleAction(this, "ApproveSpecialistAction", PredefinedCategory.Edit);
            approveSpecialistAction.Caption = "Odobri (Specijalist)";
            approveSpecialistAction.ToolTip = "Odobrenje od strane specijalista nabave";
            approveSpecialistAction.TargetObjectsCriteria = "Status = 'Submitted'";
            approveSpecialistAction.ImageName = "Actions_Arrow4Right";
            approveSpecialistAction.Execute += ApproveSpecialistAction_Execute;

            approveDirectorAction = new SimpleAction(this, "ApproveDirectorAction", PredefinedCategory.Edit);
            approveDirectorAction.Caption = "Odobri (Direktor)";
            approveDirectorAction.ToolTip = "Konačno odobrenje od strane direktora";
            approveDirectorAction.TargetObjectsCriteria = "Status = 'SpecialistApproved'";
            approveDirectorAction.ImageName = "Actions_Check";
            approveDirectorAction.Execute += ApproveDirectorAction_Execute;

            // 4. Akcija: Ispiši evaluaciju (ReportsV2)
            printReportAction = new SimpleAction(this, "PrintSupplierEvaluationReport", PredefinedCategory.Reports);
            printReportAction.Caption = "Ispiši evaluaciju";
            printReportAction.ToolTip = "Generira i ispisuje izvještaj za trenutnu evaluaciju dobavljača";
            printReportAction.ImageName = "Print";
            // Printing is offered only after the director's approval.
            printReportAction.TargetObjectsCriteria = "Status = 'Approved'"; // Prikaži samo za odobrene evaluacije
            printReportAction.Execute += PrintReportAction_Execute;
        }

        /// <summary>
        /// Director approval: signs, copies the result to the supplier, seals with a hash and sets
        /// the next review date.
        /// </summary>
        private void ApproveDirectorAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            // 1. Dohvati trenutnog Direktora i potpiši dokument
            var currentUser = cydevex.Module.Code.Helpers.UserHelper.GetCurrentUser(ObjectSpace);
            // Signature falls back to "System" when no current user is found.
            string signatureInfo = currentUser != null ? currentUser.FullName : "System";

            ViewCurrentObject.DirectorSignatureInfo = signatureInfo;
            ViewCurrentObject.DirectorApprovalDateAndTtime = DateTime.Now;
            ViewCurrentObject.Status = EvaluationStatus.Approved;

            // 2. Ažuriraj Matičnog Dobavljača
            ViewCurrentObject.Supplier.SupplierStatus = ViewCurrentObject.RecommendedSupplierStatus;
            // Reuses the signature time so supplier approval and evaluation approval carry the
            // same timestamp.
            ViewCurrentObject.Supplier.SupplierApprovedOn = ViewCurrentObject.DirectorApprovalDateAndTtime;
            // Supplier must be set; a null Supplier throws here before anything is committed.
            ViewCurrentObject.Supplier.LastScore = ViewCurrentObject.TotalScore;

            // 3. Pečat cjelovitosti nakon potpisa Direktora
            ViewCurrentObject.DirectorHash = GenerateIntegrityHash();

            // 4. Izračunaj novi rok evaluacije (Datum pretrage)
            if (ViewCurrentObject.RecommendedSupplierStatus == ApprovedSupplierType.GPA ||
                ViewCurrentObject.RecommendedSupplierStatus == ApprovedSupplierType.Registered)
            {
                // Priprema za novu evaluaciju za godinu dana
                ViewCurrentObject.Supplier.SupplierNextReview = DateTime.Now.AddYears(1);
            }
            else if (ViewCurrentObject.RecommendedSupplierStatus == ApprovedSupplierType.ReEvaluation)
            {
                // Za losije ocjene, rok za novu evaluaciju je kraći (npr. 3 mjeseca)
                ViewCurrentObject.Supplier.SupplierNextReview = DateTime.Now.AddMonths(3);
            }
            else
            {
                // "NA" - Evaluacija nije potrebna
                ViewCurrentObject.Supplier.SupplierNextReview = null;
            }

            // 5. Spremi sve promjene
            ViewCurrentObject.Save();
            // The hash above is taken before the next review date is set, so that date is not
            // covered by the seal unless the payload reads it from the supplier.
            ObjectSpace.CommitChanges();
        }

        /// <summary>
        /// Specijalist nabave potpisuje doument te mu šalje na konačno odobrenje direktoru
        /// - Datum i vrijeme odobrenja
        /// - Informacije o specijalistu
        /// - Hash specijalista nakon potpisa
        /// Zatim može urediti ocjene.
        /// </summary>
        private void ApproveSpecialistAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            // Specialist signature; its hash is computed after status and signature fields are
            // set, so they are inside the payload.
            var currentUser = cydevex.Module.Code.Helpers.UserHelper.GetCurrentUser(ObjectSpace);
            string signatureInfo = currentUser != null ? currentUser.FullName : "System";

            ViewCurrentObject.SpecialistSignatureInfo = signatureInfo;
            ViewCurrentObject.SpecialistApprovalDateAndTtime = DateTime.Now;
            ViewCurrentObject.Status = EvaluationStatus.SpecialistApproved;

            // Generirajte prvi digitalni otisak/hash za specijalistu
            ViewCurrentObject.SpecialistHash = GenerateIntegrityHash();

            ViewCurrentObject.Save();
            // Committing here stores signature, status and hash together.
            ObjectSpace.CommitChanges();
        }

        private void SubmitAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            // Not committed here; it relies on the view being saved afterwards.
            ViewCurrentObject.Status = EvaluationStatus.Submitted;
        }


        /// <summary>
        /// OnActivated - Fills the period choices for the current evaluation.
        /// </summary>
        protected override void OnActivated()
        {
            // Options depend on today's date, so they are rebuilt on each activation rather than
            // once in the constructor.
            base.OnActivated();

            // Dynamically populate the period choices from the current date
            PopulatePeriodOptions();
        }

        /// <summary>
        /// Nothing to detach; only the base behaviour runs.
        /// </summary>
        protected override void OnDeactivated()
        {
            base.OnDeactivated();
        }

        /// <summary>
        /// Populates the dropdown choices for the period setter from the current date
        /// (leaves the list empty if no supplier is loaded yet).
        /// </summary>
        private void PopulatePeriodOptions()
        {
            // Local function to wrap adding the choice cleanly
            void AddPeriodOption(string caption, string value)
            {
                // Caption is shown in the menu; value is the text stored into EvaluationPeriod.
                setPeriodAction.Items.Add(new ChoiceActionItem(caption, value));
            }

            // Cleared first so repeated activations do not duplicate the options.
            setPeriodAction.Items.Clear();

            // Your existing check to ensure the context attributes load early
            if (ViewCurrentObject?.Supplier == null) return;

            // Calculate standard time boundaries based on the system's current active date
            DateTime today = DateTime.Today;
            // Year and quarter come from the local clock date.
            int currentYear = today.Year;
            int currentMonthNumber = today.Month;
            // Maps months to quarters: 1-3 give 1, 4-6 give 2, 11 gives (11+2)/3 = 4.
            int currentQuarterNumber = (currentMonthNumber + 2) / 3;

            // Calcualtion for Next Quarter
            int nextQuarterNumber = (currentQuarterNumber == 4) ? 1 : currentQuarterNumber + 1;
            // Quarter 4 wraps to Q1 of next year, e.g. November 2026 gives "Q1 2027".
            int nextYear = (currentQuarterNumber == 4) ? currentYear + 1 : currentYear;

            // 1. Current Quarter
            string currentQuarterString = $"Q{currentQuarterNumber} {currentYear}";
            AddPeriodOption($"Trenutni kvartal ({currentQuarterString})", currentQuarterString);

            // 2. Next Quarter
            string nextQuarterString = $"Q{nextQuarterNumber} {nextYear}";
            AddPeriodOption($"Idući kvartal ({nextQuarterString})", nextQuarterString);

            // Helper dates
            DateTime currentMonthStart = new DateTime(today.Year, today.Month, 1);

            // 3. Last 3 Months (Previous Quarter): Month - 2, Month - 1, Month
            DateTime lastQStart = currentMonthStart.AddMonths(-2);
            // Three whole months ending with the current one, e.g. in May: 01.03. to 31.05.
            DateTime lastQEnd = currentMonthStart.AddMonths(1).AddDays(-1);
            string lastQLabel = $"{lastQStart:dd.MM.yyyy.} - {lastQEnd:dd.MM.yyyy.}";
            AddPeriodOption($"Zadnja 3 mjeseca ({lastQLabel})", lastQLabel);

            // 4. Next 3 Months (Following Quarter): Month + 1, Month + 2, Month + 3
            DateTime nextQStart = currentMonthStart.AddMonths(1);
            // The three months after the current one, e.g. in May: 01.06. to 31.08.
            DateTime nextQEnd = nextQStart.AddMonths(3).AddDays(-1);
            string nextQLabel = $"{nextQStart:dd.MM.yyyy.} - {nextQEnd:dd.MM.yyyy.}";
            AddPeriodOption($"Naredna 3 mjeseca ({nextQLabel})", nextQLabel);

            // 5. Previous 3 months before the current one together with the next 3 months
            DateTime lastSemesterStart = currentMonthStart.AddMonths(-3);
            // Previous three months excluding the current one, e.g. in May: 01.02. to 30.04.,
            // paired with the next three.
            DateTime lastSemesterEnd = currentMonthStart.AddDays(-1);
            string lastSemesterLabel = $"{lastSemesterStart:dd.MM.yyyy.} - {lastSemesterEnd:dd.MM.yyyy.}"+
                $" & {nextQStart:dd.MM.yyyy.} - {nextQEnd:dd.MM.yyyy.}";
            AddPeriodOption($"Prošla i naredna 3 ({lastSemesterLabel})", lastSemesterLabel);

            // 6. Next 12 Months (Full Rolling Year): Current starting month through 11 future months
            DateTime nextYearStart = currentMonthStart;
            // Twelve months from the current one, e.g. in May 2026: 01.05.2026. to 30.04.2027.
            DateTime nextYearEnd = nextYearStart.AddMonths(12).AddDays(-1);
            string nextYearLabel = $"{nextYearStart:dd.MM.yyyy.} - {nextYearEnd:dd.MM.yyyy.}";
            AddPeriodOption($"Narednih 12 mjeseci (uklj. tekući) ({nextYearLabel})", nextYearLabel);

            DateTime futureOnlyStart = currentMonthStart.AddMonths(1);
            // Twelve months from next month, e.g. in May 2026: 01.06.2026. to 31.05.2027.
            DateTime futureOnlyEnd = futureOnlyStart.AddMonths(12).AddDays(-1);
            string futureOnlyLabel = $"{futureOnlyStart:dd.MM.yyyy.} - {futureOnlyEnd:dd.MM.yyyy.}";
            AddPeriodOption($"Narednih 12 mjeseci (od idućeg) ({futureOnlyLabel})", futureOnlyLabel);
        }

        /// <summary>
        /// Sets the selected text string into the object property tracker.
        /// </summary>
        private void SetPeriodAction_Execute(object sender, SingleChoiceActionExecuteEventArgs e)
        {
            // The choice data is always a string from PopulatePeriodOptions, so the cast yields
            // the label.
            if (ViewCurrentObject != null && e.SelectedChoiceActionItem != null)
            {
                // Writes the exact text string (e.g., "Q2 2026") directly into your EvaluationPeriod string property
                ViewCurrentObject.EvaluationPeriod = e.SelectedChoiceActionItem.Data as string;
            }
        }

        /// <summary>
        /// SHA-256 over the JSON payload built from the current evaluation, returned as 64 lowercase hex
        /// characters; any change in a payload value or its serialization order changes the hash.
        /// </summary>
        public string GenerateIntegrityHash()
        {
            var payloadDict = cydevex.Module.Code.Helpers.SignaturePayloadBuilder.BuildPayload(ViewCurrentObject);

            string jsonPayload = System.Text.Json.JsonSerializer.Serialize(payloadDict);

            using (var sha256 = System.Security.Cryptography.SHA256.Create())
            {
                var bytes = sha256.ComputeHash(System.Text.Encoding.UTF8.GetBytes(jsonPayload));
                // Removing the dashes and lowercasing gives, e.g., bytes 0xAB,0x01 as "ab01".
                return BitConverter.ToString(bytes).Replace("-", "").ToLower();
            }
        }

        /// <summary>
        /// Handles printing the supplier evaluation report using ReportsV2 global service.
        /// </summary>
        private void PrintReportAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            // 1. Fetch the global report configuration from Settings
            var settings = cydevex.Module.BusinessObjects.Purchasing.Purchasing_Settings.GetInstance(ObjectSpace);

            // The report must be chosen in the purchasing settings before printing is possible.
            if (settings.SupplierEvaluationReport == null)
            {
                throw new UserFriendlyException("Izvještaj za evaluaciju nije postavljen u 'Nabava Postavke'. Molimo kontaktirajte administratora.");
            }

            // 2. Load the report object into the current ObjectSpace scope
            IReportDataV2 reportData = ObjectSpace.GetObject<DevExpress.Persistent.BaseImpl.ReportDataV2>(settings.SupplierEvaluationReport);

            // 3. Retrieve the unique handle ID by feeding the object into the storage manager
            var reportStorage = Application.ServiceProvider.GetRequiredService<IReportStorage>();
            // The handle identifies the stored report layout for the preview service.
            string reportId = reportStorage.GetReportContainerHandle(reportData);

            // 4. Access the framework ReportsModule wrapper
            var reportsModule = Application.Modules.FindModule<ReportsModuleV2>();

            if (reportsModule != null && reportsModule.ReportsDataSourceHelper != null)
            {
                // Attached only for the duration of this preview so the Id parameter is filled for
                // this report and no other.
                reportsModule.ReportsDataSourceHelper.BeforeShowPreview += ReportsDataSourceHelper_BeforeShowPreview;

                var reportServiceController = Frame.GetController<ReportServiceController>();
                if (reportServiceController != null)
                {
                    // 5. Trigger XtraReport preview using your valid controller
                    reportServiceController.ShowPreview(reportId);
                }

                // Detached right after ShowPreview; if the preview is built later than this call,
                // the handler will already be gone.
                reportsModule.ReportsDataSourceHelper.BeforeShowPreview -= ReportsDataSourceHelper_BeforeShowPreview;
            }
        }

        private void ReportsDataSourceHelper_BeforeShowPreview(object sender, BeforeShowPreviewEventArgs e)
        {
            // Only reports declaring an "Id" parameter are bound to the current evaluation.
            if (ViewCurrentObject != null && e.Report.Parameters["Id"] != null)
            {
                e.Report.Parameters["Id"].Value = ViewCurrentObject.Oid;
                // Turns off the parameter prompt so the preview opens for this evaluation
                // directly.
                e.Report.RequestParameters = false;
            }
        }
    }
}
