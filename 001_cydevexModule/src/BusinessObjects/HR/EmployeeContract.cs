/*
 * Records one employment contract of an employee: its type, validity dates, file, reason for
 * change, employment type, contracted hours and default work location. OnChanged rebuilds a
 * readable DisplayName whenever the type or either date is edited. Appearance rules hide the
 * part-time fields when the employment type is FullTime. DisplayName is the default property, so
 * that composed text is what lookups and captions show.
 */
using cydevex.Module.Code.Common;
using cydevex.Module.Code.HR;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Xpo;
using System;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.HR
{
    [XafDisplayName("Ugovor zaposlenika")]
    [DefaultProperty(nameof(DisplayName))]
    [Persistent("HR_EmployeeContract")]
    public class EmployeeContract : cydevexBaseObject
    {
        /// <summary>
        /// Backing fields are written only through SetPropertyValue, which raises OnChanged and
        /// drives the DisplayName logic.
        /// </summary>
        private string _DisplayName;
        private Employee _Employee;
        private ContractType _ContractType;
        private DateTime? _From;
        private DateTime? _To;
        private bool _NoRightsForAbsence;
        private FileData _File;
        private string _ReasonForChange;
        private EmploymentType _employmentType;
        private ContractPeriod _contractPeriod;
        private decimal _contractedHours;
        private WorkLocation _defaultWorkLocation;

        public EmployeeContract(Session session) : base(session) { }
        public override void AfterConstruction()
        {
            base.AfterConstruction();
        }

        /// <summary>
        /// Editable, but OnChanged overwrites it each time ContractType, From or To changes, so a
        /// manual name lasts only until one of those is edited.
        /// </summary>
        [XafDisplayName("Naziv")]
        [ToolTip("Naziv ugovora")]
        public string DisplayName
        {
            get => _DisplayName;
            set => SetPropertyValue(nameof(DisplayName), ref _DisplayName, value);
        }

        [XafDisplayName("Zaposlenik")]
        [Association("Employee-EmployeeContracts")]
        [ToolTip("Odaberite zaposlenika")]
        [global::System.ComponentModel.Browsable(false)]
        public Employee Employee
        {
            get => _Employee;
            set => SetPropertyValue(nameof(Employee), ref _Employee, value);
        }

        [XafDisplayName("Tip ugovora")]
        [ToolTip("Odaberite tip ugovora")]
        public ContractType ContractType
        {
            get => _ContractType;
            set => SetPropertyValue(nameof(ContractType), ref _ContractType, value);
        }

        /// <summary>
        /// From and To are nullable, and an empty date shows as an empty slot in DisplayName.
        /// </summary>
        [XafDisplayName("Datum početka")]
        [ToolTip("Unesite datum početka ugovora")]
        public DateTime? From
        {
            get => _From;
            set => SetPropertyValue(nameof(From), ref _From, value);
        }

        [XafDisplayName("Datum završetka")]
        [ToolTip("Unesite datum završetka ugovora")]
        public DateTime? To
        {
            get => _To;
            set => SetPropertyValue(nameof(To), ref _To, value);
        }

        [XafDisplayName("Bez prava na odsustvo")]
        [ToolTip("Označite ako zaposlenik s ovim ugovorom nema pravo na odsustvo")]
        public bool NoRightsForAbsence
        {
            get => _NoRightsForAbsence;
            set => SetPropertyValue(nameof(NoRightsForAbsence), ref _NoRightsForAbsence, value);
        }

        /// <summary>
        /// ExpandObjectMembers.Never shows the FileData as one file editor instead of its inner
        /// members.
        /// </summary>
        [XafDisplayName("Ugovor")]
        [ExpandObjectMembers(ExpandObjectMembers.Never)]
        public FileData File
        {
            get => _File;
            set => SetPropertyValue(nameof(File), ref _File, value);
        }

        [XafDisplayName("Razlog promjene")]
        [ToolTip("Unesite razlog promjene ugovora. Ne zaboravitte unjeti u povijest zaposlenja")]
        [Size(1000)]
        public string ReasonForChange
        {
            get => _ReasonForChange;
            set => SetPropertyValue(nameof(ReasonForChange), ref _ReasonForChange, value);
        }

        [XafDisplayName("Vrsta zaposlenja")]
        public EmploymentType EmploymentType
        {
            get => _employmentType;
            set => SetPropertyValue(nameof(EmploymentType), ref _employmentType, value);
        }

        /// <summary>
        /// The Appearance rule hides this editor whenever EmploymentType is FullTime. Only
        /// visibility changes; the stored value is kept.
        /// </summary>
        [XafDisplayName("Period norme")]
        [Appearance("HideContractPeriod", Criteria = "EmploymentType = 'FullTime'", Visibility = ViewItemVisibility.Hide)]
        public ContractPeriod ContractPeriod
        {
            get => _contractPeriod;
            set => SetPropertyValue(nameof(ContractPeriod), ref _contractPeriod, value);
        }

        /// <summary>
        /// Follows the same rule as ContractPeriod. A hidden full-time contract keeps whatever
        /// hours were stored, which is zero for a new record.
        /// </summary>
        [XafDisplayName("Ugovoreni sati")]
        [Appearance("HideContractedHours", Criteria = "EmploymentType = 'FullTime'", Visibility = ViewItemVisibility.Hide)]
        public decimal ContractedHours
        {
            get => _contractedHours;
            set => SetPropertyValue(nameof(ContractedHours), ref _contractedHours, value);
        }

        [XafDisplayName("Zadana lokacija rada")]
        [ToolTip("Odaberite standardnu lokaciju na kojoj zaposlenik obavlja rad.")]
        public WorkLocation DefaultWorkLocation
        {
            get => _defaultWorkLocation;
            set => SetPropertyValue(nameof(DefaultWorkLocation), ref _defaultWorkLocation, value);
        }

        /// <summary>
        /// Re-derives DisplayName after XPO reports a property change. Changes raised while loading
        /// from or saving to the database are skipped, so stored names are not rewritten on read.
        /// </summary>
        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            base.OnChanged(propertyName, oldValue, newValue);
            if ((oldValue == newValue) || IsLoading || IsSaving) return;

            // Only these three inputs trigger a rebuild. The DisplayName assignment re-enters
            // OnChanged under its own name, matches nothing here and cannot loop. Dates use the
            // fixed dd.MM.yyyy pattern and null parts become empty, so a type named X with no
            // dates gives "X ( - )".
            if (propertyName == nameof(ContractType) || propertyName == nameof(From) || propertyName == nameof(To))
                DisplayName = $"{ContractType?.Name} ({From?.ToString("dd.MM.yyyy")} - {To?.ToString("dd.MM.yyyy")})";
        }
    } 
}
