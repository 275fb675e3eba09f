/*
 * Persistent sub-project that belongs to a Project and has its own status, name, number, dates and
 * cost center. It has no computed values or change handling. Its Project association pairs with
 * Project.SubProjects, which is aggregated, so sub-projects are deleted together with their
 * project.
 */
using cydevex.Module.BusinessObjects.Accounting;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.PM;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System;

namespace cydevex.Module.BusinessObjects.PM
{
    [ImageName("BO_Project")]
    [Persistent("PM_SubProject")]
    [XafDisplayName("Podprojekt")]
    public class SubProject : cydevexBaseObject
    {
        private Project _Project;
        private ProjectStatus _Status;
        private string _Name;
        private string _ProjectNumber;
        private DateTime? _StartDate;
        private DateTime? _EndDate;
        private CostCenter _CostCenter;

        public SubProject(Session session) : base(session) { }
        public override void AfterConstruction()
        {
            // No defaults are set, so Status starts at the enum's zero value, whereas Project
            // explicitly assigns Waiting.
            base.AfterConstruction();
        }

        
        /// <summary>
        /// ImmediatePostData posts a changed project to the object at once, so dependent parts of
        /// the view refresh before saving.
        /// </summary>
        [XafDisplayName("Projekt")]
        [ImmediatePostData]
        [Association("Project-SubProjects")]
        public Project Project
        {
            get => _Project;
            set => SetPropertyValue(nameof(Project), ref _Project, value);
        }

        [XafDisplayName("Status")]
        public ProjectStatus Status
        {
            get => _Status;
            set => SetPropertyValue(nameof(Status), ref _Status, value);
        }

        /// <summary>
        /// A RuleRequiredField without a context applies on save, so a sub-project without a name
        /// cannot be saved.
        /// </summary>
        [RuleRequiredField()]
        [XafDisplayName("Naziv"), Size(255)]
        public string Name
        {
            get => _Name;
            set => SetPropertyValue(nameof(Name), ref _Name, value);
        }

        [XafDisplayName("Br. podprojekta"), Size(255)]
        public string ProjectNumber
        {
            get => _ProjectNumber;
            set => SetPropertyValue(nameof(ProjectNumber), ref _ProjectNumber, value);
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

        [XafDisplayName("Troškovni centar")]
        [ToolTip("Troškovni centar kojem pripada podprojekt")]
        public CostCenter CostCenter
        {
            get => _CostCenter;
            set => SetPropertyValue(nameof(CostCenter), ref _CostCenter, value);
        }
    }
}
