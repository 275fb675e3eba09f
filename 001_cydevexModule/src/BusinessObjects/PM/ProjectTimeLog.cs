/*
 * Records time a user worked on a project and, optionally, one of its sub-projects. New logs
 * default to the current user. Whenever Start or End is edited outside loading and saving,
 * OnChanged recomputes Duration in hours. A save rule rejects an End earlier than Start.
 */
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Helpers;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.PM
{
    [XafDisplayName("Dnevnik rada na projektu")]
    [DefaultClassOptions]
    [NavigationItem("Projekti")]
    [Persistent("PM_ProjectTimeLog")]
    public class ProjectTimeLog : cydevexBaseObject
    {
        private ApplicationUser _User;
        private Project _Project;
        private SubProject _SubProject;
        private string _WorkDescription;
        private DateTime? _Start;
        private DateTime? _End;
        private decimal _Duration;

        public ProjectTimeLog(Session session) : base(session) { }

        public override void AfterConstruction()
        {
            base.AfterConstruction();
            // Only a default; the field stays editable, so another user can be picked before
            // saving.
            User = UserHelper.GetCurrentUser(Session);
        }
        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            base.OnChanged(propertyName, oldValue, newValue);

            // Stored Duration values are kept as loaded and are not recomputed while the object
            // saves.
            if (IsLoading || IsSaving) return;

            if(propertyName == nameof(Start) || propertyName == nameof(End))
            {
                // Both ends must be set and End must not precede Start. Otherwise Duration falls
                // back to 0, which is also what an entry without an end time shows.
                if(Start.HasValue && End.HasValue && End.Value >= Start.Value)
                {
                    // TotalHours is rounded to two decimals with the default round-half-to-even
                    // mode. 08:00 to 10:20 is 2.3333 and becomes 2.33; a 7.5-minute span is 0.125
                    // and becomes 0.12.
                    Duration = Math.Round((decimal)(End.Value - Start.Value).TotalHours, 2);
                }
                else
                {
                    Duration = 0;
                }
            }
        }

        [Browsable(false)]
        [RuleFromBoolProperty("ProjectTimeLog_ValidDates", DefaultContexts.Save, "Greška: Datum i vrijeme završetka ne smiju biti prije početka!")]
        public bool IsDateValid
        {
            get
            {
                if (Start.HasValue && End.HasValue)
                {
                    return End.Value >= Start.Value;
                }
                return true;
            }
        }
        [XafDisplayName("Korisnik")]
        [RuleRequiredField(DefaultContexts.Save)]
        [ImmediatePostData]
        public ApplicationUser User
        {
            get => _User;
            set => SetPropertyValue(nameof(User), ref _User, value);
        }

        [XafDisplayName("Projekt")]
        [RuleRequiredField(DefaultContexts.Save)]
        [Association("Project-ProjectTimeLogs")]
        [ImmediatePostData]
        public Project Project
        {
            get => _Project;
            set => SetPropertyValue(nameof(Project), ref _Project, value);
        }

        [XafDisplayName("Podprojekt")]
        [DataSourceProperty("Project.SubProjects")]
        [ImmediatePostData]
        public SubProject SubProject
        {
            get => _SubProject;
            set => SetPropertyValue(nameof(SubProject), ref _SubProject, value);
        }

        [XafDisplayName("Opis rada")]
        [RuleRequiredField(DefaultContexts.Save)]
        [Size(SizeAttribute.Unlimited)]
        public string WorkDescription
        {
            get => _WorkDescription;
            set => SetPropertyValue(nameof(WorkDescription), ref _WorkDescription, value);
        }

        [XafDisplayName("Početak")]
        [RuleRequiredField(DefaultContexts.Save)]
        [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy. HH:mm}")]
        [ModelDefault("EditMask", "dd.MM.yyyy. HH:mm")]
        [ImmediatePostData]
        public DateTime? Start
        {
            get => _Start;
            set => SetPropertyValue(nameof(Start), ref _Start, value);
        }

        [XafDisplayName("Kraj")]
        [RuleRequiredField(DefaultContexts.Save)]
        [ModelDefault("DisplayFormat", "{0:dd.MM.yyyy. HH:mm}")]
        [ModelDefault("EditMask", "dd.MM.yyyy. HH:mm")]
        [ImmediatePostData]
        public DateTime? End
        {
            get => _End;
            set => SetPropertyValue(nameof(End), ref _End, value);
        }

        [XafDisplayName("Trajanje (sati)")]
        [ModelDefault("AllowEdit", "False")]
        public decimal Duration
        {
            get => _Duration;
            set => SetPropertyValue(nameof(Duration), ref _Duration, value);
        }
    }
}
