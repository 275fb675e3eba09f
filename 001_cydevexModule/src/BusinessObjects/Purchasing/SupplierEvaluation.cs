/*
 * Stores one weighted evaluation of a supplier as an XPO persistent object and keeps its derived
 * scores in step with edits. A new object gets default weights, minimum scores and a score of 1
 * per criterion in AfterConstruction. After that, each property change runs OnChanged, which
 * recomputes the weighted score and pass flag of the criterion whose score or weight changed and
 * then calls CalculateTotals. CalculateTotals sums the five weighted scores into TotalScore and
 * maps that sum to a rating and a recommended supplier status. Choosing a supplier copies its
 * category and sets the current status from its evaluation history, and OnSaving recalculates the
 * totals before the object is written.
 */
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.Attributes;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Code.Purchasing;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.Purchasing
{
    /// <summary>
    /// Appears under the Nabava navigation group and can be used in dashboards and reports, with
    /// rows kept in the Purchasing_SupplierEvaluation table. The class-level appearance rule has no
    /// criteria, so it always hides the layout item named EvaluationCriteria.
    /// </summary>
    [DefaultClassOptions]
    [NavigationItem("Nabava")]
    [XafDisplayName("Evaluacija dobavljača")]
    [Appearance("HideOldEvaluationCriteriaGroup", AppearanceItemType = "LayoutItem", TargetItems = "EvaluationCriteria", Visibility = ViewItemVisibility.Hide)]
    [VisibleInDashboards(true)]
    [VisibleInReports(true)]
    [Persistent("Purchasing_SupplierEvaluation")]
    public class SupplierEvaluation : cydevexBaseObject
    {
        /// <summary>
        /// Backing field for Supplier; a change to it makes OnChanged copy the category and look up
        /// the current status.
        /// </summary>
        private Company _Supplier;
        private string _SpecialistHash;
        private string _SpecialistSignatureInfo;
        private DateTime? _SpecialistApprovalDateAndTtime;
        private string _DirectorHash;
        private string _DirectorSignatureInfo;
        private DateTime? _DirectorApprovalDateAndTtime;
        private ProcurementCategory _Category;
        /// <summary>
        /// Supplier status at the time of the evaluation, filled by OnChanged either from the
        /// supplier or with New when no other evaluation of that supplier is found.
        /// </summary>
        private ApprovedSupplierType _CurrentSupplierStatus;
        private DateTime _EvaluationDate;
        private string _EvaluationPeriod;
        private Employee _EvaluatedBy;
        private EvaluationStatus _Status;
        private ApprovedSupplierType _RecommendedSupplierStatus;
        private string _Comment;
        /// <summary>
        /// Sum of the five weighted scores, written by CalculateTotals. With the default weights
        /// summing to 1.00, scores from 1 to 5 give totals from 1.00 to 5.00.
        /// </summary>
        private decimal _TotalScore;
        private SupplierRatingScale _Rating;
        /// <summary>
        /// Each of the five criteria uses the same seven fields: a fixed criterion value, a weight
        /// fraction, an integer score, the derived weighted score, a minimum score, a pass flag and
        /// a free comment.
        /// </summary>
        private EvaluationCriterion _PaymentTermsCriterion;
        private decimal _PaymentTermsWeight;
        private int _PaymentTermsScore;
        private decimal _PaymentTermsWeightedScore;
        private decimal _PaymentTermsMinimumScore;
        private bool _PaymentTermsResult;
        private string _PaymentTermsComment;
        private EvaluationCriterion _PriceCriterion;
        private decimal _PriceWeight;
        private int _PriceScore;
        private decimal _PriceWeightedScore;
        private decimal _PriceMinimumScore;
        private bool _PriceResult;
        private string _PriceComment;
        private EvaluationCriterion _DeliveryReliabilityCriterion;
        private decimal _DeliveryReliabilityWeight;
        private int _DeliveryReliabilityScore;
        private decimal _DeliveryReliabilityWeightedScore;
        private decimal _DeliveryReliabilityMinimumScore;
        private bool _DeliveryReliabilityResult;
        private string _DeliveryReliabilityComment;

        private EvaluationCriterion _DeliveryQualityCriterion;
        private decimal _DeliveryQualityWeight;
        private int _DeliveryQualityScore;
        private decimal _DeliveryQualityWeightedScore;
        private decimal _DeliveryQualityMinimumScore;
        private bool _DeliveryQualityResult;
        private string _DeliveryQualityComment;

        private EvaluationCriterion _CommunicationAndFlexibilityCriterion;
        private decimal _CommunicationAndFlexibilityWeight;
        private int _CommunicationAndFlexibilityScore;
        private decimal _CommunicationAndFlexibilityWeightedScore;
        private decimal _CommunicationAndFlexibilityMinimumScore;
        private bool _CommunicationAndFlexibilityResult;
        private string _CommunicationAndFlexibilityComment;

        /// <summary>
        /// Cache for the in-memory rows built on the first read of CriteriaRows; it stays null
        /// until that read happens.
        /// </summary>
        private BindingList<EvaluationCriterionRow> _CriteriaRows;

        /// <summary>
        /// XPO constructor. The session owns this object and is used below for the count query, the
        /// current user lookup and key lookups.
        /// </summary>
        public SupplierEvaluation(Session session) : base(session)
        {

        }
        /// <summary>
        /// XPO calls this for newly created objects, not when existing rows are loaded, so these
        /// defaults never overwrite stored values.
        /// </summary>
        public override void AfterConstruction()
        {
            base.AfterConstruction();

            EvaluationDate = DateTime.Today;
            Status = EvaluationStatus.Draft;
            CurrentSupplierStatus = ApprovedSupplierType.None;
            // The current user comes from UserHelper; when there is none, EvaluatedBy stays empty.
            var currentUser = UserHelper.GetCurrentUser(Session);
            if (currentUser != null)
            {
                // The Employee is fetched by the same Oid as the user, so EvaluatedBy is filled
                // only when an Employee with that key exists; otherwise GetObjectByKey returns
                // null.
                EvaluatedBy = Session.GetObjectByKey<Employee>(currentUser.Oid);
            }

            // For each criterion, the weight and minimum are set before the score, because only a
            // score or weight change recomputes the pass flag. Setting PaymentTermsWeight first
            // gives a weighted score of 0 × 0.25 = 0. Setting PaymentTermsScore last then gives 1
            // × 0.25 = 0.25 and compares 1 against the minimum 3, so the flag ends false. If the
            // score were assigned before the minimum, the flag would have been computed against 0.
            PaymentTermsCriterion = EvaluationCriterion.PaymentTerms;
            PaymentTermsWeight = 0.25m;
            PaymentTermsMinimumScore = 3;

            PaymentTermsScore = 1;

            PriceCriterion = EvaluationCriterion.Price;
            PriceWeight = 0.20m;
            PriceMinimumScore = 3;
            PriceScore = 1;

            DeliveryReliabilityCriterion = EvaluationCriterion.DeliveryReliability;
            DeliveryReliabilityWeight = 0.20m;
            DeliveryReliabilityMinimumScore = 3;
            DeliveryReliabilityScore = 1;

            DeliveryQualityCriterion = EvaluationCriterion.DeliveryQuality;
            DeliveryQualityWeight = 0.20m;
            DeliveryQualityMinimumScore = 3;
            DeliveryQualityScore = 1;

            CommunicationAndFlexibilityCriterion = EvaluationCriterion.CommunicationAndFlexibility;
            // The five default weights 0.25, 0.20, 0.20, 0.20 and 0.15 add up to 1.00, so the
            // total stays on the same 1-to-5 scale as the individual scores.
            CommunicationAndFlexibilityWeight = 0.15m;
            // Only this criterion has a default minimum of 2; the other four require 3.
            CommunicationAndFlexibilityMinimumScore = 2;
            // After all defaults are set, each weighted score equals its weight and TotalScore is
            // 1.00. CalculateTotals therefore shows Unacceptable with a Discontinued
            // recommendation until real scores are entered.
            CommunicationAndFlexibilityScore = 1;
        }

        /// <summary>
        /// Central recalculation hook, reached through SetPropertyValue when a property value
        /// changes. Once past the early returns, it handles a supplier change and at most one
        /// criterion block chosen by propertyName. It then calls CalculateTotals, so edits to
        /// comments or to derived fields also refresh the totals.
        /// </summary>
        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            base.OnChanged(propertyName, oldValue, newValue);

            // Changes made while the object is loaded from or written to the database skip all
            // derived updates. This leaves the stored derived values exactly as they were read.
            if (IsLoading || IsSaving)
            {
                return;
            }

            if (oldValue == newValue)
                return;

            // Reacts only when a supplier is set, not when it is cleared. Clearing the supplier
            // leaves Category and CurrentSupplierStatus at their previous values.
            if (propertyName == nameof(Supplier) && Supplier != null)
            {
                // The category is copied once, when the supplier is selected. Later changes to the
                // supplier's category do not reach this evaluation through this code.
                this.Category = Supplier.Category;
                CriteriaOperator crit;
                // A new object has no saved row, so it only needs to filter by supplier. A saved
                // evaluation must also exclude its own Oid, otherwise re-selecting the supplier on
                // it would count the evaluation as its own history.
                if(Session.IsNewObject(this))
                {
                    crit = CriteriaOperator.Parse("Supplier.Oid = ?", Supplier.Oid);
                }
                else
                {
                    crit = CriteriaOperator.Parse("Supplier.Oid = ? AND Oid != ?", Supplier.Oid, this.Oid);
                }
                
                // Counts the matching evaluations with Session.Evaluate. For example, a supplier
                // with two other evaluations yields 2, so its status is taken over from the
                // Company record, while a count of 0 marks it as New.
                if ((int)Session.Evaluate<SupplierEvaluation>(CriteriaOperator.Parse("Count()"), crit) > 0)
                {
                    this.CurrentSupplierStatus = Supplier.SupplierStatus;
                }
                else
                {
                    this.CurrentSupplierStatus = ApprovedSupplierType.New;
                }
            }

            // Uvijeti plaćanja
            if (propertyName == nameof(PaymentTermsScore) || propertyName == nameof(PaymentTermsWeight))
            {
                // A score of 0 or below gives a weighted score of 0; otherwise, for example, a
                // score of 4 at weight 0.25 gives 1.00. A score outside 1 to 5, such as 6, is
                // still multiplied here (6 × 0.25 = 1.50) and is rejected only by the RuleRange
                // check on save.
                if (PaymentTermsScore > 0)
                    PaymentTermsWeightedScore = PaymentTermsScore * PaymentTermsWeight;
                else
                    PaymentTermsWeightedScore = 0;

                // The pass flag compares the raw score, not the weighted one, with the minimum.
                // With minimum 3, scores 3, 4 and 5 pass and 1 and 2 fail. A change to the minimum
                // alone does not enter this block, so the flag keeps its last value.
                if (PaymentTermsScore >= PaymentTermsMinimumScore)
                    PaymentTermsResult = true;
                else
                    PaymentTermsResult = false;
            }

            // Same calculation for price: at weight 0.20, a score of 5 gives 1.00 and passes the
            // minimum of 3.
            if (propertyName == nameof(PriceScore) || propertyName == nameof(PriceWeight))
            {
                if (PriceScore > 0)
                    PriceWeightedScore = PriceScore * PriceWeight;
                else
                    PriceWeightedScore = 0;

                if (PriceScore >= PriceMinimumScore)
                    PriceResult = true;
                else
                    PriceResult = false;
            }

            // Same calculation for delivery reliability: at weight 0.20, a score of 2 gives 0.40
            // and fails the minimum of 3.
            if (propertyName == nameof(DeliveryReliabilityScore) || propertyName == nameof(DeliveryReliabilityWeight))
            {
                if (DeliveryReliabilityScore > 0)
                    DeliveryReliabilityWeightedScore = DeliveryReliabilityScore * DeliveryReliabilityWeight;
                else
                    DeliveryReliabilityWeightedScore = 0;

                if (DeliveryReliabilityScore >= DeliveryReliabilityMinimumScore)
                    DeliveryReliabilityResult = true;
                else
                    DeliveryReliabilityResult = false;
            }

            // Same calculation for delivery quality: at weight 0.20, a score of 3 gives 0.60.
            // Because the comparison is greater-or-equal, a score exactly at the minimum of 3
            // passes.
            if (propertyName == nameof(DeliveryQualityScore) || propertyName == nameof(DeliveryQualityWeight))
            {
                if (DeliveryQualityScore > 0)
                    DeliveryQualityWeightedScore = DeliveryQualityScore * DeliveryQualityWeight;
                else
                    DeliveryQualityWeightedScore = 0;

                if (DeliveryQualityScore >= DeliveryQualityMinimumScore)
                    DeliveryQualityResult = true;
                else
                    DeliveryQualityResult = false;
            }

            // Same calculation for communication and flexibility: with the default minimum of 2, a
            // score of 2 at weight 0.15 gives 0.30 and passes. The same score would fail any of
            // the other four criteria.
            if (propertyName == nameof(CommunicationAndFlexibilityScore) || propertyName == nameof(CommunicationAndFlexibilityWeight))
            {
                if (CommunicationAndFlexibilityScore > 0)
                    CommunicationAndFlexibilityWeightedScore = CommunicationAndFlexibilityScore * CommunicationAndFlexibilityWeight;
                else
                    CommunicationAndFlexibilityWeightedScore = 0;

                if (CommunicationAndFlexibilityScore >= CommunicationAndFlexibilityMinimumScore)
                    CommunicationAndFlexibilityResult = true;
                else
                    CommunicationAndFlexibilityResult = false;
            }

            // Runs after the criterion blocks so the total uses the weighted score just
            // recomputed. The assignments made inside CalculateTotals come back through this
            // method as changes of their own.
            CalculateTotals();
        }

        /// <summary>
        /// Recomputes the totals just before the object is written, so the stored TotalScore,
        /// Rating and RecommendedSupplierStatus agree with the stored weighted scores.
        /// </summary>
        protected override void OnSaving()
        {
            CalculateTotals();
            base.OnSaving();
        }

        /// <summary>
        /// Public so callers can refresh the totals on demand. It reads only the five weighted
        /// scores, not the raw scores or weights, so those weighted scores must already be current.
        /// </summary>
        public void CalculateTotals()
        {
            // Skipped while the object is loading, so the total and rating are left as read from
            // storage.
            if (IsLoading)
                return;

            // Example: weighted scores 1.00, 0.60, 1.00, 0.80 and 0.45 (scores 4, 3, 5, 4 and 3 at
            // the default weights) sum to 3.85.
            TotalScore = PaymentTermsWeightedScore + PriceWeightedScore + DeliveryReliabilityWeightedScore + DeliveryQualityWeightedScore + CommunicationAndFlexibilityWeightedScore;

            // Bands are checked from the top and their lower limits are inclusive. A total of 3.85
            // falls in the 3.00 band and becomes Good with Registered. Exactly 4.00 already counts
            // as Excellent, and 1.99 falls through to the last branch.
            if (TotalScore >= 4.00m)
            {
                Rating = SupplierRatingScale.Excellent;
                RecommendedSupplierStatus = ApprovedSupplierType.GPA;
            }
            else if (TotalScore >= 3.00m)
            {
                // The 3.00 to 3.99 band.
                Rating = SupplierRatingScale.Good;
                RecommendedSupplierStatus = ApprovedSupplierType.Registered;
            }
            else if(TotalScore >= 2.00m)
            {
                // The 2.00 to 2.99 band; for example, scores of 2 on every criterion at the
                // default weights total exactly 2.00 and land here.
                Rating = SupplierRatingScale.Satisfactory;
                RecommendedSupplierStatus = ApprovedSupplierType.ReEvaluation;
            }
            else
            {
                // Also reached by a total of 0, which happens when every score is 0 or below.
                Rating = SupplierRatingScale.Unacceptable;
                RecommendedSupplierStatus = ApprovedSupplierType.Discontinued;
            }
        }


        /// <summary>
        /// Required on save and linked through the Company-Evaluations association. Setting it
        /// drives the category copy and the status lookup in OnChanged.
        /// </summary>
        [XafDisplayName("Dobavljač")]
        [RuleRequiredField]
        [Association("Company-Evaluations")]
        [DocumentSignatureProperty]
        public Company Supplier
        {
            get { return _Supplier; }
            set { SetPropertyValue(nameof(Supplier), ref _Supplier, value); }
        }
        /// <summary>
        /// Filled from the selected supplier in OnChanged but still editable by hand afterwards.
        /// </summary>
        [XafDisplayName("Kategorija")]
        public ProcurementCategory Category
        {
            get { return _Category; }
            set { SetPropertyValue(nameof(Category), ref _Category, value); }
        }
        /// <summary>
        /// Starts as None for new objects and is replaced once a supplier is chosen, based on
        /// whether other evaluations of that supplier exist.
        /// </summary>
        [XafDisplayName("Trenutni status dobavljača")]
        public ApprovedSupplierType CurrentSupplierStatus
        {
            get { return _CurrentSupplierStatus; }
            set { SetPropertyValue(nameof(CurrentSupplierStatus), ref _CurrentSupplierStatus, value); }
        }
        /// <summary>
        /// The StatusRed appearance rule disables this field when the status is anything other than
        /// Draft, so the status can be changed in the UI only while it is Draft.
        /// </summary>
        [XafDisplayName("Status")]
        [Appearance("StatusRed", Enabled = false, Criteria = "Status != 'Draft'")]
        public EvaluationStatus Status
        {
            get { return _Status; }
            set { SetPropertyValue(nameof(Status), ref _Status, value); }
        }
        /// <summary>
        /// Defaults to today's date for new objects and is required on save.
        /// </summary>
        [XafDisplayName("Datum evaluacije")]
        [RuleRequiredField]
        [DocumentSignatureProperty]
        public DateTime EvaluationDate
        {
            get { return _EvaluationDate; }
            set { SetPropertyValue(nameof(EvaluationDate), ref _EvaluationDate, value); }
        }

        /// <summary>
        /// Free text up to 100 characters; no format is enforced here.
        /// </summary>
        [XafDisplayName("Period evaluacije")]
        [Size(100)]
        public string EvaluationPeriod
        {
            get { return _EvaluationPeriod; }
            set { SetPropertyValue(nameof(EvaluationPeriod), ref _EvaluationPeriod, value); }
        }
        /// <summary>
        /// Defaults to the Employee matching the current user, when one exists, and remains
        /// editable.
        /// </summary>
        [XafDisplayName("Evaluaciju proveo")]
        public Employee EvaluatedBy
        {
            get { return _EvaluatedBy; }
            set { SetPropertyValue(nameof(EvaluatedBy), ref _EvaluatedBy, value); }
        }

        /// <summary>
        /// This class never assigns it. It is read-only in the UI and limited to 64 characters.
        /// </summary>
        [ModelDefault("AllowEdit", "False")]
        [XafDisplayName("Hash specijalista")]
        [Size(64)]
        public string SpecialistHash
        {
            get => _SpecialistHash;
            set => SetPropertyValue(nameof(SpecialistHash), ref _SpecialistHash, value);
        }

        /// <summary>
        /// Read-only in the UI and limited to 255 characters; this class never assigns it.
        /// </summary>
        [ModelDefault("AllowEdit", "False")]
        [XafDisplayName("Potpis specijalista")]
        [Size(255)]
        public string SpecialistSignatureInfo
        {
            get => _SpecialistSignatureInfo;
            set => SetPropertyValue(nameof(SpecialistSignatureInfo), ref _SpecialistSignatureInfo, value);
        }

        /// <summary>
        /// Read-only timestamp, shown and masked as day.month.year hour:minute. Null means no value
        /// has been recorded.
        /// </summary>
        [ModelDefault("AllowEdit", "False")]
        [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}")]
        [ModelDefault("EditMask", "dd.MM.yyyy HH:mm")]
        public DateTime? SpecialistApprovalDateAndTtime
        {
            get => _SpecialistApprovalDateAndTtime;
            set => SetPropertyValue(nameof(SpecialistApprovalDateAndTtime), ref _SpecialistApprovalDateAndTtime, value);
        }

        /// <summary>
        /// Read-only in the UI and limited to 64 characters; this class never assigns it.
        /// </summary>
        [ModelDefault("AllowEdit", "False")]
        [XafDisplayName("Hash direktora")]
        [Size(64)]
        public string DirectorHash
        {
            get => _DirectorHash;
            set => SetPropertyValue(nameof(DirectorHash), ref _DirectorHash, value);
        }

        /// <summary>
        /// Read-only in the UI and limited to 255 characters; this class never assigns it.
        /// </summary>
        [ModelDefault("AllowEdit", "False")]
        [XafDisplayName("Potpis direktora")]
        [Size(255)]
        public string DirectorSignatureInfo
        {
            get => _DirectorSignatureInfo;
            set => SetPropertyValue(nameof(DirectorSignatureInfo), ref _DirectorSignatureInfo, value);
        }

        /// <summary>
        /// Read-only timestamp with the same display format and mask as the specialist one. Null
        /// means no value has been recorded.
        /// </summary>
        [ModelDefault("AllowEdit", "False")]
        [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy HH:mm}")]
        [ModelDefault("EditMask", "dd.MM.yyyy HH:mm")]
        [XafDisplayName("Datum i vrijeme odobrenja (Direktor)")]
        public DateTime? DirectorApprovalDateAndTtime 
        {
            get => _DirectorApprovalDateAndTtime;
            set => SetPropertyValue(nameof(DirectorApprovalDateAndTtime), ref _DirectorApprovalDateAndTtime, value); 
        }


        /// <summary>
        /// Written by CalculateTotals from the total score band. A manual edit is replaced at once,
        /// because the edit itself runs OnChanged, which calls CalculateTotals.
        /// </summary>
        [XafDisplayName("Predloženi status dobavljača")]
        [DocumentSignatureProperty]
        public ApprovedSupplierType RecommendedSupplierStatus
        {
            get { return _RecommendedSupplierStatus; }
            set { SetPropertyValue(nameof(RecommendedSupplierStatus), ref _RecommendedSupplierStatus, value); }
        }
        /// <summary>
        /// Optional overall remark, up to 500 characters; it affects no calculation.
        /// </summary>
        [XafDisplayName("Komentar")]
        [ToolTip("Opcionalno")]
        [Size(500)]
        [DocumentSignatureProperty]
        public string Comment
        {
            get { return _Comment; }
            set { SetPropertyValue(nameof(Comment), ref _Comment, value); }
        }
        /// <summary>
        /// Read-only in the UI, recalculated from the five weighted scores and shown with two
        /// decimals.
        /// </summary>
        [XafDisplayName("Ukupna ocjena")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [DocumentSignatureProperty]
        [ModelDefault("AllowEdit", "False")]
        public decimal TotalScore
        {
            get { return _TotalScore; }
            set { SetPropertyValue(nameof(TotalScore), ref _TotalScore, value); }
        }
        /// <summary>
        /// Read-only band derived from TotalScore by CalculateTotals, paired with
        /// RecommendedSupplierStatus.
        /// </summary>
        [XafDisplayName("Ljestvica")]
        [DocumentSignatureProperty]
        [ModelDefault("AllowEdit", "False")]
        public SupplierRatingScale Rating
        {
            get { return _Rating; }
            set { SetPropertyValue(nameof(Rating), ref _Rating, value); }
        }
        // Uvijeti plaćanja
        [XafDisplayName("Uvijeti plaćanja kriterij")]
        [DocumentSignatureProperty]
        [ModelDefault("AllowEdit", "False")]
        public EvaluationCriterion PaymentTermsCriterion
        {
            // Fixed to its criterion value in AfterConstruction and read-only in the UI.
            get { return _PaymentTermsCriterion; }
            set { SetPropertyValue(nameof(PaymentTermsCriterion), ref _PaymentTermsCriterion, value); }
        }
        /// <summary>
        /// Weights are fractions shown as percentages, so 0.25 appears as 25%. Changing a weight
        /// recalculates the weighted score, because OnChanged reacts to score and weight
        /// changes.
        /// </summary>
        [XafDisplayName("Uvijeti plaćanja težina")]
        [ModelDefault("DisplayFormat", "{0:P0}")]
        [ModelDefault("EditMask", "P0")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        public decimal PaymentTermsWeight
        {
            get { return _PaymentTermsWeight; }
            set { SetPropertyValue(nameof(PaymentTermsWeight), ref _PaymentTermsWeight, value); }
        }
        /// <summary>
        /// Entered on a 1-to-5 scale described by the tooltip. RuleRange enforces that range only
        /// when saving. ImmediatePostData posts each edit, so OnChanged refreshes the weighted
        /// score, pass flag and totals at once.
        /// </summary>
        [XafDisplayName("Uvijeti plaćanja ocjena (1-5)")]
        [ToolTip("Uvijeti plaćanja: 1 = samo akontacija, 2 = do 15 dana, 3 = 30 dana, 4 = 45 dana, 5 = 60+ dana")]
        [ImmediatePostData]
        [DocumentSignatureProperty]
        [RuleRange("PaymentTerms", DefaultContexts.Save, 1, 5, "Ocjena mora biti između 1 i 5")]
        public int PaymentTermsScore
        {
            get { return _PaymentTermsScore; }
            set { SetPropertyValue(nameof(PaymentTermsScore), ref _PaymentTermsScore, value); }
        }
        /// <summary>
        /// This is derived from the score and the weight whenever the score or the weight changes.
        /// </summary>
        [XafDisplayName("Uvijeti plaćanja ponder. ocjena")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        public decimal PaymentTermsWeightedScore
        {
            // Editable, so a value typed here bypasses the score × weight formula but still feeds
            // CalculateTotals. It is replaced as soon as the score or weight changes again.
            get { return _PaymentTermsWeightedScore; }
            set { SetPropertyValue(nameof(PaymentTermsWeightedScore), ref _PaymentTermsWeightedScore, value); }
        }
        /// <summary>
        /// Read-only minimum that the raw score must reach for the pass flag; new objects get 3.
        /// </summary>
        [XafDisplayName("Uvijeti plaćanja minimalna ocjena")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        [ModelDefault("AllowEdit", "False")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        public decimal PaymentTermsMinimumScore
        {
            get { return _PaymentTermsMinimumScore; }
            set { SetPropertyValue(nameof(PaymentTermsMinimumScore), ref _PaymentTermsMinimumScore, value); }
        }
        /// <summary>
        /// Read-only pass flag from the last score or weight change, shown as a check mark in green
        /// or a cross in red.
        /// </summary>
        [XafDisplayName("Uvijeti plaćanja rezultat")]
        [DocumentSignatureProperty]
        [ModelDefault("AllowEdit", "False")]
        [CaptionsForBoolValues("✔", "✖")]
        [Appearance("PaymentTerms_OK_Color", Criteria = "PaymentTermsResult = true", FontColor = "Green")]
        [Appearance("PaymentTerms_NotOK_Color", Criteria = "PaymentTermsResult = false", FontColor = "Red")]
        public bool PaymentTermsResult
        {
            get { return _PaymentTermsResult; }
            set { SetPropertyValue(nameof(PaymentTermsResult), ref _PaymentTermsResult, value); }
        }
        /// <summary>
        /// Optional justification, up to 500 characters; it affects no calculation.
        /// </summary>
        [XafDisplayName("Uvijeti plaćanja komentar")]
        [ToolTip("Opcionalno - obrazloženje ocjene ili specifični primjeri")]
        [Size(500)]
        [DocumentSignatureProperty]
        public string PaymentTermsComment
        {
            get { return _PaymentTermsComment; }
            set { SetPropertyValue(nameof(PaymentTermsComment), ref _PaymentTermsComment, value); }
        }

        // Cijena
        [XafDisplayName("Cijena kriterij")]
        [DocumentSignatureProperty]
        [ModelDefault("AllowEdit", "False")]
        public EvaluationCriterion PriceCriterion
        {
            // Fixed to the price criterion in AfterConstruction and read-only in the UI.
            get { return _PriceCriterion; }
            set { SetPropertyValue(nameof(PriceCriterion), ref _PriceCriterion, value); }
        }
        /// <summary>
        /// Price weight, 0.20 by default; an edit recomputes PriceWeightedScore, PriceResult and
        /// the totals.
        /// </summary>
        [XafDisplayName("Cijena težina")]
        [ModelDefault("DisplayFormat", "{0:P0}")]
        [ModelDefault("EditMask", "P0")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        public decimal PriceWeight
        {
            get { return _PriceWeight; }
            set { SetPropertyValue(nameof(PriceWeight), ref _PriceWeight, value); }
        }
        /// <summary>
        /// Price score, limited to 1 to 5 on save. The tooltip ties each step to how the price
        /// compares with the market.
        /// </summary>
        [XafDisplayName("Cijena ocjena (1-5)")]
        [ToolTip("Cijena: 1 = >20% iznad tržišta, 2 = 10-20% iznad, 3 = +/-10% tržišne, 4 = 5-10% ispod, 5 = > 10% ispod tržišta")]
        [ImmediatePostData]
        [DocumentSignatureProperty]
        [RuleRange("Price", DefaultContexts.Save, 1, 5, "Ocjena mora biti između 1 i 5")]
        public int PriceScore
        {
            get { return _PriceScore; }
            set { SetPropertyValue(nameof(PriceScore), ref _PriceScore, value); }
        }
        /// <summary>
        /// Editable and fed into the total; recomputed as PriceScore × PriceWeight whenever either
        /// of those changes.
        /// </summary>
        [XafDisplayName("Cijena ponder. ocjena")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        public decimal PriceWeightedScore
        {
            get { return _PriceWeightedScore; }
            set { SetPropertyValue(nameof(PriceWeightedScore), ref _PriceWeightedScore, value); }
        }
        /// <summary>
        /// Read-only minimum of 3 for new objects, compared with the raw PriceScore.
        /// </summary>
        [XafDisplayName("Cijena minimalna ocjena")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        [ModelDefault("AllowEdit", "False")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        public decimal PriceMinimumScore
        {
            get { return _PriceMinimumScore; }
            set { SetPropertyValue(nameof(PriceMinimumScore), ref _PriceMinimumScore, value); }
        }
        /// <summary>
        /// Read-only pass flag for price, updated only by score or weight changes.
        /// </summary>
        [XafDisplayName("Cijena rezultat")]
        [DocumentSignatureProperty]
        [ModelDefault("AllowEdit", "False")]
        [CaptionsForBoolValues("✔", "✖")]
        [Appearance("Price_OK_Color", Criteria = "PriceResult = true", FontColor = "Green")]
        [Appearance("Price_NotOK_Color", Criteria = "PriceResult = false", FontColor = "Red")]
        public bool PriceResult
        {
            get { return _PriceResult; }
            set { SetPropertyValue(nameof(PriceResult), ref _PriceResult, value); }
        }
        [XafDisplayName("Cijena komentar")]
        [ToolTip("Opcionalno - obrazloženje ocjene ili specifični primjeri")]
        [Size(500)]
        [DocumentSignatureProperty]
        public string PriceComment
        {
            get { return _PriceComment; }
            set { SetPropertyValue(nameof(PriceComment), ref _PriceComment, value); }
        }

        // Pouzdanost roka isporuke
        [XafDisplayName("Pouzdanost roka isporuke kriterij")]
        [DocumentSignatureProperty]
        [ModelDefault("AllowEdit", "False")]
        public EvaluationCriterion DeliveryReliabilityCriterion
        {
            get { return _DeliveryReliabilityCriterion; }
            set { SetPropertyValue(nameof(DeliveryReliabilityCriterion), ref _DeliveryReliabilityCriterion, value); }
        }
        /// <summary>
        /// Delivery reliability weight, 0.20 by default; an edit recomputes the weighted score,
        /// pass flag and totals.
        /// </summary>
        [XafDisplayName("Pouzdanost roka isporuke težina")]
        [ModelDefault("DisplayFormat", "{0:P0}")]
        [ModelDefault("EditMask", "P0")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        public decimal DeliveryReliabilityWeight
        {
            get { return _DeliveryReliabilityWeight; }
            set { SetPropertyValue(nameof(DeliveryReliabilityWeight), ref _DeliveryReliabilityWeight, value); }
        }
        /// <summary>
        /// Delivery reliability score on the same 1-to-5 scale, with steps tied to the share of
        /// late orders.
        /// </summary>
        [XafDisplayName("Pouzdanost roka isporuke ocjena (1-5)")]
        [ToolTip("Pouzdanost roka isporuke: 1 = kasni 50% narudžbi, 2 = kasni 20-50% narudžbi, 3 = kasni 10-20% narudžbi, 4 = kasni <10% narudžbi, 5 = uvijek na vrijeme ili ranije")]
        [ImmediatePostData]
        [DocumentSignatureProperty]
        [RuleRange("DeliveryReliability", DefaultContexts.Save, 1, 5, "Ocjena mora biti između 1 i 5")]
        public int DeliveryReliabilityScore
        {
            get { return _DeliveryReliabilityScore; }
            set { SetPropertyValue(nameof(DeliveryReliabilityScore), ref _DeliveryReliabilityScore, value); }
        }
        /// <summary>
        /// Editable and fed into the total; recomputed as score × weight whenever either of those
        /// changes.
        /// </summary>
        [XafDisplayName("Pouzdanost roka isporuke ponder. ocjena")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        public decimal DeliveryReliabilityWeightedScore
        {
            get { return _DeliveryReliabilityWeightedScore; }
            set { SetPropertyValue(nameof(DeliveryReliabilityWeightedScore), ref _DeliveryReliabilityWeightedScore, value); }
        }
        /// <summary>
        /// Read-only minimum of 3 for new objects.
        /// </summary>
        [XafDisplayName("Pouzdanost roka isporuke minimalna ocjena")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        [ModelDefault("AllowEdit", "False")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        public decimal DeliveryReliabilityMinimumScore
        {
            get { return _DeliveryReliabilityMinimumScore; }
            set { SetPropertyValue(nameof(DeliveryReliabilityMinimumScore), ref _DeliveryReliabilityMinimumScore, value); }
        }
        [XafDisplayName("Pouzdanost roka isporuke rezultat")]
        [DocumentSignatureProperty]
        [ModelDefault("AllowEdit", "False")]
        [CaptionsForBoolValues("✔", "✖")]
        [Appearance("DeliveryReliability_OK_Color", Criteria = "DeliveryReliabilityResult = true", FontColor = "Green")]
        [Appearance("DeliveryReliability_NotOK_Color", Criteria = "DeliveryReliabilityResult = false", FontColor = "Red")]
        public bool DeliveryReliabilityResult
        {
            get { return _DeliveryReliabilityResult; }
            set { SetPropertyValue(nameof(DeliveryReliabilityResult), ref _DeliveryReliabilityResult, value); }
        }
        [XafDisplayName("Pouzdanost roka isporuke komentar")]
        [ToolTip("Opcionalno - obrazloženje ocjene ili specifični primjeri")]
        [Size(500)]
        [DocumentSignatureProperty]
        public string DeliveryReliabilityComment
        {
            get { return _DeliveryReliabilityComment; }
            set { SetPropertyValue(nameof(DeliveryReliabilityComment), ref _DeliveryReliabilityComment, value); }
        }


        // Kvaliteta isporuke
        [XafDisplayName("Kvaliteta isporuke kriterij")]
        [DocumentSignatureProperty]
        [ModelDefault("AllowEdit", "False")]
        public EvaluationCriterion DeliveryQualityCriterion
        {
            get { return _DeliveryQualityCriterion; }
            set { SetPropertyValue(nameof(DeliveryQualityCriterion), ref _DeliveryQualityCriterion, value); }
        }
        [XafDisplayName("Kvaliteta isporuke težina")]
        [ModelDefault("DisplayFormat", "{0:P0}")]
        [ModelDefault("EditMask", "P0")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        public decimal DeliveryQualityWeight
        {
            get { return _DeliveryQualityWeight; }
            set { SetPropertyValue(nameof(DeliveryQualityWeight), ref _DeliveryQualityWeight, value); }
        }
        /// <summary>
        /// Delivery quality score on the 1-to-5 scale, with steps tied to how often complaints
        /// occur and how quickly they are corrected.
        /// </summary>
        [XafDisplayName("Kvaliteta isporuke ocjena (1-5)")]
        [ToolTip("Kvaliteta isporuke: 1 = česte reklamacije bez reakcije, 2 = višestruke, spora korekcija, 3 = povremene, korekcija uz podsjetnik, 4 = rijetke, brza korekcija, 5 = bez reklamacija")]
        [ImmediatePostData]
        [DocumentSignatureProperty]
        [RuleRange("DeliveryQuality", DefaultContexts.Save, 1, 5, "Ocjena mora biti između 1 i 5")]
        public int DeliveryQualityScore
        {
            get { return _DeliveryQualityScore; }
            set { SetPropertyValue(nameof(DeliveryQualityScore), ref _DeliveryQualityScore, value); }
        }
        /// <summary>
        /// Editable and fed into the total; recomputed as score × weight whenever either of those
        /// changes.
        /// </summary>
        [XafDisplayName("Kvaliteta isporuke ponder. ocjena")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        public decimal DeliveryQualityWeightedScore
        {
            get { return _DeliveryQualityWeightedScore; }
            set { SetPropertyValue(nameof(DeliveryQualityWeightedScore), ref _DeliveryQualityWeightedScore, value); }
        }
        [XafDisplayName("Kvaliteta isporuke minimalna ocjena")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        [ModelDefault("AllowEdit", "False")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        public decimal DeliveryQualityMinimumScore
        {
            get { return _DeliveryQualityMinimumScore; }
            set { SetPropertyValue(nameof(DeliveryQualityMinimumScore), ref _DeliveryQualityMinimumScore, value); }
        }
        [XafDisplayName("Kvaliteta isporuke rezultat")]
        [DocumentSignatureProperty]
        [ModelDefault("AllowEdit", "False")]
        [CaptionsForBoolValues("✔", "✖")]
        [Appearance("DeliveryQuality_OK_Color", Criteria = "DeliveryQualityResult = true", FontColor = "Green")]
        [Appearance("DeliveryQuality_NotOK_Color", Criteria = "DeliveryQualityResult = false", FontColor = "Red")]
        public bool DeliveryQualityResult
        {
            get { return _DeliveryQualityResult; }
            set { SetPropertyValue(nameof(DeliveryQualityResult), ref _DeliveryQualityResult, value); }
        }
        [XafDisplayName("Kvaliteta isporuke komentar")]
        [ToolTip("Opcionalno - obrazloženje ocjene ili specifični primjeri")]
        [Size(500)]
        [DocumentSignatureProperty]
        public string DeliveryQualityComment
        {
            get { return _DeliveryQualityComment; }
            set { SetPropertyValue(nameof(DeliveryQualityComment), ref _DeliveryQualityComment, value); }
        }


        // Komunikacija i fleksibilnost
        [XafDisplayName("Komunikacija i fleksibilnost kriterij")]
        [DocumentSignatureProperty]
        [ModelDefault("AllowEdit", "False")]
        public EvaluationCriterion CommunicationAndFlexibilityCriterion
        {
            get { return _CommunicationAndFlexibilityCriterion; }
            set { SetPropertyValue(nameof(CommunicationAndFlexibilityCriterion), ref _CommunicationAndFlexibilityCriterion, value); }
        }
        /// <summary>
        /// Smallest default weight, 0.15; at score 5 it contributes at most 0.75 to the total.
        /// </summary>
        [XafDisplayName("Komunikacija i fleksibilnost težina")]
        [ModelDefault("DisplayFormat", "{0:P0}")]
        [ModelDefault("EditMask", "P0")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        public decimal CommunicationAndFlexibilityWeight
        {
            get { return _CommunicationAndFlexibilityWeight; }
            set { SetPropertyValue(nameof(CommunicationAndFlexibilityWeight), ref _CommunicationAndFlexibilityWeight, value); }
        }
        /// <summary>
        /// Communication score on the 1-to-5 scale, with steps tied to response time and
        /// flexibility.
        /// </summary>
        [XafDisplayName("Komunikacija i fleksibilnost ocjena (1-5)")]
        [ToolTip("Komunikacija i fleksibilnost: 1 = nedostupnost, 2 = odgovor > 3 radna dana, 3 = odgovor 1-3 radna dana, 4 = odgovor isti dan, 5 = proaktivna, visoka fleksibilnost")]
        [ImmediatePostData]
        [DocumentSignatureProperty]
        [RuleRange("CommunicationAndFlexibility", DefaultContexts.Save, 1, 5, "Ocjena mora biti između 1 i 5")]
        public int CommunicationAndFlexibilityScore
        {
            get { return _CommunicationAndFlexibilityScore; }
            set { SetPropertyValue(nameof(CommunicationAndFlexibilityScore), ref _CommunicationAndFlexibilityScore, value); }
        }
        [XafDisplayName("Komunikacija i fleksibilnost ponder. ocjena")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        public decimal CommunicationAndFlexibilityWeightedScore
        {
            get { return _CommunicationAndFlexibilityWeightedScore; }
            set { SetPropertyValue(nameof(CommunicationAndFlexibilityWeightedScore), ref _CommunicationAndFlexibilityWeightedScore, value); }
        }
        /// <summary>
        /// Default minimum of 2, one below the other four criteria.
        /// </summary>
        [XafDisplayName("Komunikacija i fleksibilnost minimalna ocjena")]
        [DocumentSignatureProperty]
        [ImmediatePostData]
        [ModelDefault("AllowEdit", "False")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        public decimal CommunicationAndFlexibilityMinimumScore
        {
            get { return _CommunicationAndFlexibilityMinimumScore; }
            set { SetPropertyValue(nameof(CommunicationAndFlexibilityMinimumScore), ref _CommunicationAndFlexibilityMinimumScore, value); }
        }
        [XafDisplayName("Komunikacija i fleksibilnost rezultat")]
        [DocumentSignatureProperty]
        [ModelDefault("AllowEdit", "False")]
        [CaptionsForBoolValues("✔", "✖")]
        [Appearance("CommunicationAndFlexibility_OK_Color", Criteria = "CommunicationAndFlexibilityResult = true", FontColor = "Green")]
        [Appearance("CommunicationAndFlexibility_NotOK_Color", Criteria = "CommunicationAndFlexibilityResult = false", FontColor = "Red")]
        public bool CommunicationAndFlexibilityResult
        {
            get { return _CommunicationAndFlexibilityResult; }
            set { SetPropertyValue(nameof(CommunicationAndFlexibilityResult), ref _CommunicationAndFlexibilityResult, value); }
        }
        [XafDisplayName("Komunikacija i fleksibilnost komentar")]
        [ToolTip("Opcionalno - obrazloženje ocjene ili specifični primjeri")]
        [Size(500)]
        [DocumentSignatureProperty]
        public string CommunicationAndFlexibilityComment
        {
            get { return _CommunicationAndFlexibilityComment; }
            set { SetPropertyValue(nameof(CommunicationAndFlexibilityComment), ref _CommunicationAndFlexibilityComment, value); }
        }


        /// <summary>
        /// Grid of per-criterion rows edited in place. The model settings forbid adding or deleting
        /// rows, so the grid keeps the five rows built below.
        /// </summary>
        [XafDisplayName("Ocjene po kriterijima")]
        [ModelDefault("AllowNew", "False")]
        [ModelDefault("AllowDelete", "False")]
        [ModelDefault("AllowEdit", "True")]
        [ModelDefault("EditMode", "AllEdit")]
        public BindingList<EvaluationCriterionRow> CriteriaRows
        {
            get
            {
                // Built on the first read and reused afterwards for this object instance. While
                // the session is loading objects, the list is not built, and the property returns
                // null if it was never created.
                if (_CriteriaRows == null && !Session.IsObjectsLoading)
                {
                    // Each row receives this evaluation, an order number from 1 to 5, a key string
                    // and a display caption, in the same order as the five criterion blocks in
                    // OnChanged.
                    _CriteriaRows = new BindingList<EvaluationCriterionRow>
                    {
                        new EvaluationCriterionRow(this, 1, "PaymentTerms", "1. Uvjeti plaćanja"),
                        new EvaluationCriterionRow(this, 2, "Price", "2. Cijena"),
                        new EvaluationCriterionRow(this, 3, "DeliveryReliability", "3. Pouzdanost roka isporuke"),
                        new EvaluationCriterionRow(this, 4, "DeliveryQuality", "4. Kvaliteta isporuke"),
                        new EvaluationCriterionRow(this, 5, "Communication", "5. Komunikacija i fleksibilnost")
                        
                    };
                }
                return _CriteriaRows;
            }
        }
    }
}
