/*
 * Tracks one health check of an employee: its type, check date, covered year, due and next dates,
 * reminder date, status and a lazily loaded document. New records start with the current year and
 * the NotScheduled status. OnChanged keeps three derived values in step: OneTimeCheck follows the
 * type's Recurring flag, NextCheckDate is the check date plus the type's interval, and DisplayName
 * is rebuilt from type, date, year and status.
 */
using cydevex.Module.Code.Common;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.HR
{
    [XafDisplayName("Provjera zdravlja")]
    [Persistent("HR_EmployeeHealthCheck")]
    [DefaultProperty(nameof(DisplayName))]
    public class EmployeeHealthCheck : cydevexBaseObject
    {
        private string _DisplayName;
        private Employee _Employee;
        private EmployeeHealthCheckType _HealthCheckType;
        private DateTime? _CheckDate;
        private bool _OneTimeCheck;
        private DateTime? _NextCheckDate;
        private DateTime? _ReminderSentDate;
        private int _ForYear;
        private DateTime? _DueDate;
        private HealthCheckStatus _Status;

        public EmployeeHealthCheck(Session session) : base(session) { }
        /// <summary>
        /// Runs only when a new object is created, not when one is loaded. Both assignments pass
        /// through OnChanged, so a fresh record already has a DisplayName of the form " -  -
        /// &lt;year&gt; - NotScheduled".
        /// </summary>
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            ForYear = DateTime.Now.Year;
            Status = HealthCheckStatus.NotScheduled;
        }

        /// <summary>
        /// ModelDefault makes the editor read-only. The value comes from OnChanged.
        /// </summary>
        [XafDisplayName("Naziv")]
        [ToolTip("Naziv provjere zdravlja.")]
        [ModelDefault("AllowEdit", "False")]
        public string DisplayName
        {
            get { return _DisplayName; }
            set { SetPropertyValue(nameof(DisplayName), ref _DisplayName, value); }
        }

        [XafDisplayName("Zaposlenik")]
        [ToolTip("Odaberite zaposlenika kojem se odnosi ova provjera zdravlja.")]
        [RuleRequiredField]
        [Association("Employee-EmployeeHealthChecks")]
        public Employee Employee
        {
            get { return _Employee; }
            set { SetPropertyValue(nameof(Employee), ref _Employee, value); }
        }

        /// <summary>
        /// ImmediatePostData posts the choice to the object as soon as it is picked, so
        /// OneTimeCheck, NextCheckDate and DisplayName refresh in the open view. CheckDate behaves
        /// the same way.
        /// </summary>
        [XafDisplayName("Vrsta provjere")]
        [ToolTip("Odaberite vrstu provjere zdravlja.")]
        [ImmediatePostData]
        [RuleRequiredField]
        public EmployeeHealthCheckType HealthCheckType
        {
            get { return _HealthCheckType; }
            set { SetPropertyValue(nameof(HealthCheckType), ref _HealthCheckType, value); }
        }

        [XafDisplayName("Datum provjere")]
        [ToolTip("Datum kada je provjera izvršena.")]
        [ImmediatePostData]
        public DateTime? CheckDate
        {
            get { return _CheckDate; }
            set { SetPropertyValue(nameof(CheckDate), ref _CheckDate, value); }
        }

        /// <summary>
        /// Set from the type on every type change, but still editable afterwards. NextCheckDate
        /// follows the type's Recurring flag, not this field.
        /// </summary>
        [XafDisplayName("Jednokratna provjera")]
        [ToolTip("Označite ako je ova provjera jednokratna i ne ponavlja se.")]
        public bool OneTimeCheck
        {
            get { return _OneTimeCheck; }
            set { SetPropertyValue(nameof(OneTimeCheck), ref _OneTimeCheck, value); }
        }

        [XafDisplayName("Datum sljedeće provjere")]
        [ToolTip("Datum kada je sljedeća provjera zakazana.")]
        public DateTime? NextCheckDate
        {
            get { return _NextCheckDate; }
            set { SetPropertyValue(nameof(NextCheckDate), ref _NextCheckDate, value); }
        }

        [XafDisplayName("Datum slanja podsjetnika")]
        [ToolTip("Datum kada je poslan podsjetnik za nadolazeću provjeru.")]
        public DateTime? ReminderSentDate
        {
            get { return _ReminderSentDate; }
            set { SetPropertyValue(nameof(ReminderSentDate), ref _ReminderSentDate, value); }
        }

        [XafDisplayName("Za godinu")]
        [ToolTip("Godina na koju se odnosi ova provjera zdravlja.")]
        public int ForYear
        {
            get { return _ForYear; }
            set { SetPropertyValue(nameof(ForYear), ref _ForYear, value); }
        }

        [XafDisplayName("Datum dospijeća")]
        [ToolTip("Datum kada je provjera zdravlja zakazana.")]
        public DateTime? DueDate
        {
            get { return _DueDate; }
            set { SetPropertyValue(nameof(DueDate), ref _DueDate, value); }
        }

        [XafDisplayName("Status")]
        [ToolTip("Trenutni status provjere zdravlja.")]
        public HealthCheckStatus Status
        {
            get { return _Status; }
            set { SetPropertyValue(nameof(Status), ref _Status, value); }
        }

        /// <summary>
        /// Delayed(true) leaves the document out of the initial load, and GetDelayedPropertyValue
        /// fetches it on first access, so no backing field exists.
        /// </summary>
        [XafDisplayName("Dokument")]
        [ExpandObjectMembers(ExpandObjectMembers.Never)]
        [Delayed(true)]
        public FileData File
        {
            get { return GetDelayedPropertyValue<FileData>(nameof(File)); }
            set { SetDelayedPropertyValue<FileData>(nameof(File), value); }
        }

        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            base.OnChanged(propertyName, oldValue, newValue);
            if ((oldValue == newValue) || IsLoading || IsSaving) return;

            // A null type leaves OneTimeCheck unchanged.
            if (propertyName == nameof(HealthCheckType) && HealthCheckType != null)
            {
                this.OneTimeCheck = !HealthCheckType.Recurring;
            }
            if (propertyName == nameof(CheckDate) || propertyName == nameof(HealthCheckType))
            {
                // All four conditions must hold; otherwise the previous NextCheckDate is kept, not
                // cleared. AddMonths clamps to the end of the month, so the 31st plus one month
                // lands on the 30th of a 30-day month.
                if (CheckDate != null && HealthCheckType != null && HealthCheckType.Recurring && HealthCheckType.RecurrenceIntervalMonths > 0)
                {
                    NextCheckDate = CheckDate.Value.AddMonths(HealthCheckType.RecurrenceIntervalMonths);
                }
            }
            // Runs last, so the name reflects the other updates. Status contributes its ToString
            // text, and a missing type or date leaves an empty segment.
            if (propertyName == nameof(HealthCheckType) || propertyName == nameof(CheckDate) || propertyName == nameof(ForYear) || propertyName == nameof(Status))
                DisplayName = $"{HealthCheckType?.Name} - {CheckDate?.ToString("dd.MM.yyyy")} - {ForYear} - {Status}";
        }
    }
}
