/*
 * Represents a project with its dates, company, cost center and department, and with collections
 * of purchase orders, requisitions, sub-projects, time logs, installed serial numbers and work
 * orders. UpdateBudgetTotals derives the budget figures: it sums confirmed purchase orders by
 * supplier procurement category into four read-only amounts, then computes the total ordered, the
 * remaining budget and the percentage used. OnChanged calls it when ApprovedBudget changes. Both
 * skip work while the object is loading or saving, so values read from the database are not
 * overwritten.
 */
using cydevex.Module.BusinessObjects.Accounting;
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.Inventory;
using cydevex.Module.BusinessObjects.Purchasing;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Purchasing;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System;
using System.Linq;
using cydevex.Module.Code.PM;

namespace cydevex.Module.BusinessObjects.PM
{
    [XafDisplayName("Projekt"), DefaultClassOptions()]
    [NavigationItem("Projekti")]
    [ImageName("BO_Project")]
    [Persistent("PM_Project")]
    public class Project : cydevexBaseObject
    {
        private ProjectStatus _Status;
        private bool _BudgetTracking;
        private string _Name;
        private string _ProjectNumber;
        private string _projectCode;
        private DateTime? _StartDate;
        private DateTime? _EndDate;
        private Company _Company;
        private CostCenter _CostCenter;
        private decimal _ApprovedBudget;
        private DateTime? _ApprovedDate;
        private Department _Department;
        private decimal _Material;
        private decimal _Equipment;
        private decimal _Subcontractors;
        private decimal _Other;
        private decimal _TotalOrdered;
        private decimal _RemainingBudget;
        private decimal _UsedBudget;

        public Project(Session session) : base(session) { }
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            // New projects start as Waiting; loaded projects keep their stored status, since XPO
            // runs AfterConstruction only for newly created objects.
            Status = ProjectStatus.Waiting;
        }

        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            base.OnChanged(propertyName, oldValue, newValue);
            // Keeps property assignments made while the database loads or saves the object from
            // starting a recalculation.
            if (IsLoading || IsSaving)
                return;

            // Only ApprovedBudget starts a recalculation here. The assignments inside
            // UpdateBudgetTotals change other properties, so they do not re-enter this branch.
            // Changes to purchase orders show up in the totals only when UpdateBudgetTotals is
            // called.
            if (propertyName == nameof(ApprovedBudget))
            {
                UpdateBudgetTotals();
            }
        }

        public void UpdateBudgetTotals()
        {
            // Same guard as in OnChanged, so a call made during loading or saving changes nothing.
            if (IsLoading || IsSaving)
                return;
            decimal sumMaterial = 0;
            decimal sumEquipment = 0;
            decimal sumSubcontractors = 0;
            decimal sumOther = 0;

            // Only purchase orders with Confirmed status count; orders in any other status are
            // left out of every sum.
            foreach (PurchaseOrder item in PurchaseOrders.Where(p => p.Status == PurchaseOrderStatus.Confirmed))
            {
                // Orders without a supplier have no category and are skipped.
                if (item.Supplier == null) continue;

                // Orders whose supplier category is none of these four fall through every branch
                // and are not added to any total.
                if (item.Supplier.Category == ProcurementCategory.Material)
                    sumMaterial += item.Total;
                else if (item.Supplier.Category == ProcurementCategory.Equipment)
                    sumEquipment += item.Total;
                else if (item.Supplier.Category == ProcurementCategory.Subcontractors)
                    sumSubcontractors += item.Total;
                else if (item.Supplier.Category == ProcurementCategory.Other)
                    sumOther += item.Total;
            }

            Material = sumMaterial;
            Equipment = sumEquipment;
            Subcontractors = sumSubcontractors;
            Other = sumOther;

            // Adds the four category sums. Example: Material 3000 and Equipment 1500 with the
            // others at 0 give 4500; with ApprovedBudget 10000, RemainingBudget is 5500 and
            // UsedBudget is 45.
            TotalOrdered = Material + Equipment + Subcontractors + Other;
            // Goes negative when confirmed orders exceed the budget: a budget of 1000 with orders
            // of 1200 gives -200.
            RemainingBudget = ApprovedBudget - TotalOrdered;

            // A zero or negative budget yields 0 percent, which also avoids dividing by zero.
            if (ApprovedBudget > 0)
            {
                // A percentage rather than a fraction, and not rounded; an over-budget project
                // exceeds 100, e.g. 1200 / 1000 * 100 = 120.
                UsedBudget = (TotalOrdered / ApprovedBudget) * 100;
            }
            else
            {
                UsedBudget = 0;
            }
        }

        [XafDisplayName("Status")]
        public ProjectStatus Status
        {
            get => _Status;
            set => SetPropertyValue(nameof(Status), ref _Status, value);
        }

        [XafDisplayName("Praćenje budžeta")]
        public bool BudgetTracking
        {
            get => _BudgetTracking;
            set => SetPropertyValue(nameof(BudgetTracking), ref _BudgetTracking, value);
        }

        [RuleRequiredField()]
        [XafDisplayName("Naziv"), Size(255)]
        public string Name
        {
            get => _Name;
            set => SetPropertyValue(nameof(Name), ref _Name, value);
        }

        [XafDisplayName("Br. Projekta"), Size(255)]
        public string ProjectNumber
        {
            get => _ProjectNumber;
            set => SetPropertyValue(nameof(ProjectNumber), ref _ProjectNumber, value);
        }

        [XafDisplayName("Oznaka projekta")]
        [ToolTip(
            "Kratka oznaka (maksimalno 8 znaka) koja se koristi kao prefiks za generiranje brojeva povezanih dokumenata (npr. Radni nalozi). Sve velika slova i/ili brojke"
        )]
        [Size(8)]
        public string ProjectCode
        {
            get => _projectCode;
            // Upper-cased on assignment, with null kept as null; Size(8) caps the stored length at
            // eight characters.
            set => SetPropertyValue(nameof(ProjectCode), ref _projectCode, value?.ToUpper());
        }

        [XafDisplayName("Datum početka")]
        public DateTime? StartDate
        {
            get => _StartDate;
            set => SetPropertyValue(nameof(StartDate), ref _StartDate, value);
        }

        [XafDisplayName("Datum završetka")]
        public DateTime? EndDate
        {
            get => _EndDate;
            set => SetPropertyValue(nameof(EndDate), ref _EndDate, value);
        }

        /// <summary>
        /// Aggregated, so requisitions are deleted together with the project; the property is
        /// private, so only code inside this class can reach it.
        /// </summary>
        [Aggregated]
        [Association("Project-PurchaseRequisitions")]
        private XPCollection<PurchaseRequisition> PurchaseRequisitions => 
            GetCollection<PurchaseRequisition>(nameof(PurchaseRequisitions));

        /// <summary>
        /// Source of the sums in UpdateBudgetTotals; aggregated, so its orders are deleted with the
        /// project.
        /// </summary>
        [Aggregated]
        [Association("Project-PurchaseOrders")]
        [XafDisplayName("Narudžbenice")]
        public XPCollection<PurchaseOrder> PurchaseOrders => 
            GetCollection<PurchaseOrder>(nameof(PurchaseOrders));

        [XafDisplayName("Kompanija")]
        [ToolTip("Kompanija kojoj pripada projekt")]
        [Association("Company-Projects")]
        public Company Company
        {
            get => _Company;
            set => SetPropertyValue(nameof(Company), ref _Company, value);
        }

        [XafDisplayName("Troškovni centar")]
        [ToolTip("Troškovni centar kojem pripada projekt")]
        public CostCenter CostCenter
        {
            get => _CostCenter;
            set => SetPropertyValue(nameof(CostCenter), ref _CostCenter, value);
        }

        /// <summary>
        /// Pairs with SubProject.Project through the shared association name; aggregated, so
        /// sub-projects are deleted with the project.
        /// </summary>
        [Aggregated, Association("Project-SubProjects")]
        [XafDisplayName("Podprojekti")]
        public XPCollection<SubProject> SubProjects
        {
            get => GetCollection<SubProject>(nameof(SubProjects));
        }

        /// <summary>
        /// Pairs with ProjectTimeLog.Project; not aggregated, so deleting the project does not
        /// delete its time logs.
        /// </summary>
        [Association("Project-ProjectTimeLogs")]
        [XafDisplayName("Dnevnik rada na projektu")]
        public XPCollection<ProjectTimeLog> ProjectTimeLogs
        {
            get => GetCollection<ProjectTimeLog>(nameof(ProjectTimeLogs));
        }

        [Association("Project-InstalledSerialNumbers")]
        [XafDisplayName("Ugrađeni serijski brojevi")]
        public XPCollection<InventorySerialNumber> InstalledSerialNumbers => 
            GetCollection<InventorySerialNumber>(nameof(InstalledSerialNumbers));

        /// <summary>
        /// Aggregated, so work orders are deleted together with the project.
        /// </summary>
        [Aggregated]
        [Association("Project-WorkOrders")]
        [XafDisplayName("Radni nalozi")]
        public XPCollection<WorkOrder> WorkOrders =>
            GetCollection<WorkOrder>(nameof(WorkOrders));

        /// <summary>
        /// Assigning a new value recalculates all budget figures through OnChanged.
        /// </summary>
        [XafDisplayName("Odobreni budžet (EUR)")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        public decimal ApprovedBudget
        {
            get => _ApprovedBudget;
            set => SetPropertyValue(nameof(ApprovedBudget), ref _ApprovedBudget, value);
        }

        [XafDisplayName("Datum odobrenja")]
        public DateTime? ApprovedDate
        {
            get => _ApprovedDate;
            set => SetPropertyValue(nameof(ApprovedDate), ref _ApprovedDate, value);
        }

        [XafDisplayName("Odjel")]
        public Department Department
        {
            get => _Department;
            set => SetPropertyValue(nameof(Department), ref _Department, value);
        }

        /// <summary>
        /// This amount and the ones after it are read-only in the UI and are written by
        /// UpdateBudgetTotals; Material holds confirmed orders from suppliers in the Material
        /// category.
        /// </summary>
        [XafDisplayName("Materijal (EUR)")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [ModelDefault("AllowEdit", "False")]
        public decimal Material
        {
            get => _Material;
            set => SetPropertyValue(nameof(Material), ref _Material, value);
        }

        [XafDisplayName("Oprema (EUR)")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [ModelDefault("AllowEdit", "False")]
        public decimal Equipment
        {
            get => _Equipment;
            set => SetPropertyValue(nameof(Equipment), ref _Equipment, value);
        }

        [XafDisplayName("Podizvođači (EUR)")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [ModelDefault("AllowEdit", "False")]
        public decimal Subcontractors
        {
            get => _Subcontractors;
            set => SetPropertyValue(nameof(Subcontractors), ref _Subcontractors, value);
        }

        [XafDisplayName("Ostalo (EUR)")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [ModelDefault("AllowEdit", "False")]
        public decimal Other
        {
            get => _Other;
            set => SetPropertyValue(nameof(Other), ref _Other, value);
        }

        [XafDisplayName("Ukupno naručeno (EUR)")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [ModelDefault("AllowEdit", "False")]
        public decimal TotalOrdered
        {
            get => _TotalOrdered;
            set => SetPropertyValue(nameof(TotalOrdered), ref _TotalOrdered, value);
        }

        [XafDisplayName("Preostali budžet(EUR)")]
        [ModelDefault("DisplayFormat", "{0:N2}")]
        [ModelDefault("AllowEdit", "False")]
        public decimal RemainingBudget
        {
            get => _RemainingBudget;
            set => SetPropertyValue(nameof(RemainingBudget), ref _RemainingBudget, value);
        }

        /// <summary>
        /// Share of ApprovedBudget taken by TotalOrdered, in percent; 0 when the budget is not
        /// positive.
        /// </summary>
        [XafDisplayName("% iskorišteno")]
        [ModelDefault("AllowEdit", "False")]
        public decimal UsedBudget
        {
            get => _UsedBudget;
            set => SetPropertyValue(nameof(UsedBudget), ref _UsedBudget, value);
        }


    }
}
