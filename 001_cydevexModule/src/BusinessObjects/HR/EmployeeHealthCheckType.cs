/*
 * Defines a kind of health check: a required name, whether it repeats, the repeat interval in
 * months, and how many days ahead a reminder is wanted. EmployeeHealthCheck reads Recurring to set
 * its OneTimeCheck. It uses Recurring together with the interval to compute the next check date.
 */
using cydevex.Module.Code.Common;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;

namespace cydevex.Module.BusinessObjects.HR
{
    [XafDisplayName("Vrsta zdravstvenog pregleda")]
    [Persistent("HR_EmployeeHealthCheckType")]
    public class EmployeeHealthCheckType : cydevexBaseObject
    {
        private string _Name;
        private bool _Recurring;
        private int _RecurrenceIntervalMonths;
        private int _ReminderDaysBefore;

        public EmployeeHealthCheckType(Session session) : base(session) { }
        public override void AfterConstruction()
        {
            base.AfterConstruction();
        }

        [XafDisplayName("Naziv")]
        [ToolTip("Unesite naziv vrste zdravstvenog pregleda.")]
        [RuleRequiredField]
        public string Name
        {
            get => _Name;
            set => SetPropertyValue(nameof(Name), ref _Name, value);
        }

        [XafDisplayName("Ponavljajući")]
        [ToolTip("Označite ako je ova vrsta zdravstvenog pregleda ponavljajuća.")]
        public bool Recurring
        {
            get => _Recurring;
            set => SetPropertyValue(nameof(Recurring), ref _Recurring, value);
        }

        /// <summary>
        /// Used for scheduling only when Recurring is set and the value is above zero. Zero or a
        /// negative value leaves a health check's NextCheckDate untouched.
        /// </summary>
        [XafDisplayName("Interval ponavljanja (mjeseci)")]
        [ToolTip("Unesite interval ponavljanja u mjesecima za ovu vrstu zdravstvenog pregleda.")]
        public int RecurrenceIntervalMonths
        {
            get => _RecurrenceIntervalMonths;
            set => SetPropertyValue(nameof(RecurrenceIntervalMonths), ref _RecurrenceIntervalMonths, value);
        }

        /// <summary>
        /// A count of days before a due check. It defaults to zero.
        /// </summary>
        [XafDisplayName("Podsjetnik (dani ranije)")]
        [ToolTip("Unesite broj dana ranije kada želite primiti podsjetnik za ovaj zdravstveni pregled.")]
        public int ReminderDaysBefore
        {
            get => _ReminderDaysBefore;
            set => SetPropertyValue(nameof(ReminderDaysBefore), ref _ReminderDaysBefore, value);
        }
    }
}
