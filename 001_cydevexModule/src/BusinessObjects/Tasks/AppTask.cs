/*
 * A task given to an employee, with a subject, a due date, a status, a priority and an optional
 * calendar appointment. List views colour each row by Status and emphasise the Priority cell by
 * priority. A group of hidden Calendar fields and LastCalendarEmail store the state of the
 * calendar invitation for this task. OnChanged keeps CompletedOn in step with Status whenever a
 * user or code changes the status.
 */
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Tasks;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System;
using System.ComponentModel;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.Communication;

namespace cydevex.Module.BusinessObjects.Tasks
{
    /// <summary>
    /// Zadatak dodijeljen zaposleniku unutar sustava.
    /// </summary>
    [DefaultClassOptions]
    [NavigationItem("Zadaci")]
    [XafDisplayName("Zadatak")]
    [Persistent("Tasks_AppTask")]
    // --- BOJANJE PO STATUSU ---
    [Appearance("AppTask_New", Criteria = "Status = 'New'", TargetItems = "*",
        BackColor = "#E3F2FD", FontColor = "#1565C0", Context = "ListView")]
    [Appearance("AppTask_InProgress", Criteria = "Status = 'InProgress'", TargetItems = "*",
        BackColor = "#E8F5E9", FontColor = "#2E7D32", Context = "ListView")]
    [Appearance("AppTask_OnHold", Criteria = "Status = 'OnHold'", TargetItems = "*",
        BackColor = "#FFF8E1", FontColor = "#8D6E00", Context = "ListView")]
    [Appearance("AppTask_Completed", Criteria = "Status = 'Completed'", TargetItems = "*",
        BackColor = "#F3F4F6", FontColor = "#6B7280", Context = "ListView")]
    [Appearance("AppTask_Cancelled", Criteria = "Status = 'Cancelled'", TargetItems = "*",
        BackColor = "#FFEBEE", FontColor = "#C62828", Context = "ListView")]
    // --- BOJANJE PO PRIORITETU (naglašava stupac Prioritet) ---
    [Appearance("AppTask_Priority_Low", Criteria = "Priority = 'Low'",
        TargetItems = "Priority", FontColor = "#6B7280", Context = "ListView")]
    [Appearance("AppTask_Priority_Normal", Criteria = "Priority = 'Normal'",
        TargetItems = "Priority", FontColor = "#1565C0", Context = "ListView")]
    [Appearance("AppTask_Priority_High", Criteria = "Priority = 'High'",
        TargetItems = "Priority", FontColor = "#E65100", FontStyle = DevExpress.Drawing.DXFontStyle.Bold,
        Context = "ListView")]
    [Appearance("AppTask_Priority_Urgent", Criteria = "Priority = 'Urgent'",
        TargetItems = "Priority", FontColor = "#B71C1C", FontStyle = DevExpress.Drawing.DXFontStyle.Bold,
        Context = "ListView")]
    public class AppTask : cydevexBaseObject
    {
        // Appearance criteria compare Status and Priority with enum member names such as
        // 'InProgress' or 'Urgent', so renaming an enum member silently switches off its colour
        // rule.
        public AppTask(Session session) : base(session) { }

        // Sets defaults only for new tasks; loaded tasks keep their stored status and priority.
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            Status = AppTaskStatus.New;
            Priority = AppTaskPriority.Normal;
        }

        private string _subject;
        [XafDisplayName("Naziv zadatka")]
        [Size(250)]
        public string Subject
        {
            get => _subject;
            set => SetPropertyValue(nameof(Subject), ref _subject, value);
        }

        private string _description;
        [XafDisplayName("Opis")]
        [Size(SizeAttribute.Unlimited)]
        public string Description
        {
            get => _description;
            set => SetPropertyValue(nameof(Description), ref _description, value);
        }

        private Employee _assignedTo;
        [XafDisplayName("Dodijeljeno osobi")]
        public Employee AssignedTo
        {
            get => _assignedTo;
            set => SetPropertyValue(nameof(AssignedTo), ref _assignedTo, value);
        }

        private DateTime? _dueOn;
        [XafDisplayName("Rok izvršenja")]
        public DateTime? DueOn
        {
            get => _dueOn;
            set => SetPropertyValue(nameof(DueOn), ref _dueOn, value);
        }

        // Read-only in the UI; OnChanged fills and clears it from Status changes, not from user
        // input.
        private DateTime? _completedOn;
        [XafDisplayName("Datum završetka")]
        [ModelDefault("AllowEdit", "False")]
        public DateTime? CompletedOn
        {
            get => _completedOn;
            set => SetPropertyValue(nameof(CompletedOn), ref _completedOn, value);
        }

        private AppTaskStatus _status;
        [XafDisplayName("Status")]
        public AppTaskStatus Status
        {
            get => _status;
            set => SetPropertyValue(nameof(Status), ref _status, value);
        }

        private AppTaskPriority _priority;
        [XafDisplayName("Prioritet")]
        public AppTaskPriority Priority
        {
            get => _priority;
            set => SetPropertyValue(nameof(Priority), ref _priority, value);
        }

        // New tasks get a fifteen-minute reminder from the field initializer; loaded tasks get
        // their stored value.
        private TaskReminder _reminder = TaskReminder.FifteenMinutes;
        [XafDisplayName("Podsjeti prije")]
        public TaskReminder Reminder
        {
            get => _reminder;
            set => SetPropertyValue(nameof(Reminder), ref _reminder, value);
        }

        private DateTime? _calendarStartOn;
        [XafDisplayName("Termin u kalendaru")]
        [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy. HH:mm}")]
        [ModelDefault("EditMask", "dd.MM.yyyy. HH:mm")]
        public DateTime? CalendarStartOn
        {
            get => _calendarStartOn;
            set => SetPropertyValue(nameof(CalendarStartOn), ref _calendarStartOn, value);
        }

        // Defaults to 30 minutes, and the save rule rejects 0 or negative values, so an
        // appointment always has a positive length.
        private int _calendarDurationMinutes = 30;
        [XafDisplayName("Trajanje (minuta)")]
        [RuleValueComparison("AppTaskCalendarDurationPositive", DefaultContexts.Save, ValueComparisonType.GreaterThan, 0)]
        public int CalendarDurationMinutes
        {
            get => _calendarDurationMinutes;
            set => SetPropertyValue(nameof(CalendarDurationMinutes), ref _calendarDurationMinutes, value);
        }

        // This and the Calendar fields below are kept out of the UI by Browsable(false) and are
        // written outside this class.
        private string _calendarUid;
        [Browsable(false)]
        [Size(255)]
        public string CalendarUid
        {
            get => _calendarUid;
            set => SetPropertyValue(nameof(CalendarUid), ref _calendarUid, value);
        }

        private int _calendarSequence;
        [Browsable(false)]
        public int CalendarSequence
        {
            get => _calendarSequence;
            set => SetPropertyValue(nameof(CalendarSequence), ref _calendarSequence, value);
        }

        private string _calendarRecipientEmail;
        [Browsable(false)]
        [Size(255)]
        public string CalendarRecipientEmail
        {
            get => _calendarRecipientEmail;
            set => SetPropertyValue(nameof(CalendarRecipientEmail), ref _calendarRecipientEmail, value);
        }

        private string _calendarOrganizerEmail;
        [Browsable(false)]
        [Size(255)]
        public string CalendarOrganizerEmail
        {
            get => _calendarOrganizerEmail;
            set => SetPropertyValue(nameof(CalendarOrganizerEmail), ref _calendarOrganizerEmail, value);
        }

        private bool _calendarCancelled;
        [Browsable(false)]
        public bool CalendarCancelled
        {
            get => _calendarCancelled;
            set => SetPropertyValue(nameof(CalendarCancelled), ref _calendarCancelled, value);
        }

        // CalendarLastStart, CalendarLastDuration and CalendarLastSubject have the same types as
        // CalendarStartOn, CalendarDurationMinutes and Subject, and CalendarLastSubject also has
        // the same 250-character size as Subject.
        private DateTime? _calendarLastStart;
        [Browsable(false)]
        public DateTime? CalendarLastStart
        {
            get => _calendarLastStart;
            set => SetPropertyValue(nameof(CalendarLastStart), ref _calendarLastStart, value);
        }

        private int _calendarLastDuration;
        [Browsable(false)]
        public int CalendarLastDuration
        {
            get => _calendarLastDuration;
            set => SetPropertyValue(nameof(CalendarLastDuration), ref _calendarLastDuration, value);
        }

        private string _calendarLastSubject;
        [Browsable(false)]
        [Size(250)]
        public string CalendarLastSubject
        {
            get => _calendarLastSubject;
            set => SetPropertyValue(nameof(CalendarLastSubject), ref _calendarLastSubject, value);
        }

        // Read-only reference to an EmailQueueItem; this class never sets it.
        private EmailQueueItem _lastCalendarEmail;
        [XafDisplayName("Zadnja kalendarska poruka")]
        [ModelDefault("AllowEdit", "False")]
        public EmailQueueItem LastCalendarEmail
        {
            get => _lastCalendarEmail;
            set => SetPropertyValue(nameof(LastCalendarEmail), ref _lastCalendarEmail, value);
        }

        // XPO calls this after a property value actually changes, so setting a property to its
        // current value does not get here.
        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            base.OnChanged(propertyName, oldValue, newValue);
            // Skipped while the object is being loaded or saved, so reading a completed task from
            // the database does not restamp or clear its CompletedOn.
            if (IsLoading || IsSaving)
                return;

            // Setting CompletedOn below raises OnChanged again with a different property name,
            // which fails this test, so the handler does not recurse.
            if (propertyName == nameof(Status))
            {
                // Example: New to Completed sets CompletedOn to now if it was empty, and a
                // CompletedOn already set by code is kept; Completed to InProgress clears it;
                // completing again later records the new time.
                if (Status == AppTaskStatus.Completed)
                    CompletedOn ??= DateTime.Now;
                else
                    CompletedOn = null;
            }
        }
    }
}
