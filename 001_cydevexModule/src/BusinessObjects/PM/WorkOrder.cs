/*
 * Holds a project work order whose DocumentNumber is assigned automatically on its first save
 * outside Draft status. New orders start as Draft. OnSaving builds a prefix from the PM settings
 * and the project code and asks SequenceGenerator for the next number, but only in a session with
 * a direct data layer that is not a secured object layer. A session without a data layer skips
 * that numbering step and instead reloads the object after saving to pick up whatever number was
 * stored.
 */
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Code.PM;
using cydevex.Module.Code.System;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.Security.ClientServer;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.HR;
using System;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.PM {
    [DefaultClassOptions]
    [XafDisplayName("Radni nalog")] 
    [NavigationItem("Projekti")]
    [ImageName("BO_Task")]
    [DevExpress.Xpo.Persistent("PM_WorkOrder")]
    public class WorkOrder : cydevexBaseObject {
        public WorkOrder(DevExpress.Xpo.Session session)
            : base(session) {
        }
        public override void AfterConstruction() {
            base.AfterConstruction();
            // Because orders start in Draft, a number is only generated once the status is moved
            // out of Draft.
            Status = WorkOrderStatus.Draft;
        }

        /// <summary>
        /// Assigns the number before the base save runs, so the number is written in the same save.
        /// </summary>
        protected override void OnSaving() {
            if (IsDeleted) return;

            // Numbering runs only in a session with its own data layer that is not a
            // SecuredSessionObjectLayer. Other sessions save the order without generating a number
            // here.
            if (Session.DataLayer != null && !(Session.ObjectLayer is SecuredSessionObjectLayer))
            {
                // Once DocumentNumber is non-empty it is never replaced, even if the status later
                // goes back to Draft.
                if (Status != WorkOrderStatus.Draft && string.IsNullOrEmpty(DocumentNumber))
                {
                    var settings = PM_Settings.GetInstance(Session);
                    // A blank WorkOrderPrefix setting falls back to "RN".
                    string prefix = string.IsNullOrWhiteSpace(settings.WorkOrderPrefix) ? "RN" : settings.WorkOrderPrefix;
                    
                    // With ProjectCode "P01" the sequence prefix is "P01-RN". Without a project
                    // code it is just the prefix, so numbering is grouped per project prefix.
                    string sequencePrefix = Project != null && !string.IsNullOrWhiteSpace(Project.ProjectCode) 
                        ? Project.ProjectCode + "-" + prefix : prefix;
                        
                    // The GeneralWorkOrder document type together with the composed prefix selects
                    // which sequence is advanced.
                    DocumentNumber = SequenceGenerator.GenerateNextNumber(Session, SequenceDocumentType.GeneralWorkOrder, sequencePrefix);
                }
            }

            base.OnSaving();
        }

        /// <summary>
        /// In a session without a data layer, OnSaving skipped numbering, so the saved object is
        /// reloaded to take in any DocumentNumber stored during the save.
        /// </summary>
        protected override void OnSaved() {
            base.OnSaved();
            if (Session.DataLayer == null && string.IsNullOrEmpty(DocumentNumber))
            {
                Session.Reload(this);
            }
        }

         #region Properties

        string _DocumentNumber;
        /// <summary>
        /// The model marks DocumentNumber as not editable, so in the UI it is filled only by
        /// OnSaving.
        /// </summary>
        [XafDisplayName("Broj naloga")]
        [Size(50)]
        [ModelDefault("AllowEdit", "False")]
        public string DocumentNumber {
            get { return _DocumentNumber; }
            set { SetPropertyValue(nameof(DocumentNumber), ref _DocumentNumber, value); }
        }

         string _Title;
        [XafDisplayName("Naslov")]
        [RuleRequiredField]
        [Size(255)]
        public string Title {
            get { return _Title; }
            set { SetPropertyValue(nameof(Title), ref _Title, value); }
        }

        string _Description;
        [XafDisplayName("Opis posla")]
        [Size(SizeAttribute.Unlimited)]
        public string Description {
            get { return _Description; }
            set { SetPropertyValue(nameof(Description), ref _Description, value); }
        }

        /// <summary>
        /// Project is required, and its ProjectCode becomes part of the number prefix at the moment
        /// the number is generated. Changing the project later does not renumber the order.
        /// </summary>
        Project _Project;
        [XafDisplayName("Projekt")]
        [RuleRequiredField]
        [ImmediatePostData]
        [Association("Project-WorkOrders")]
        public Project Project {
            get { return _Project; }
            set { SetPropertyValue<Project>(nameof(Project), ref _Project, value); }
        }

        Employee _Assignee;
        [XafDisplayName("Zadužena osoba")]
        [ImmediatePostData]
        public Employee Assignee {
            get { return _Assignee; }
            set { SetPropertyValue<Employee>(nameof(Assignee), ref _Assignee, value); }
        }

        WorkOrderStatus _Status;
        /// <summary>
        /// The status is what starts numbering. Any value other than Draft, saved while
        /// DocumentNumber is empty, triggers it.
        /// </summary>
        [XafDisplayName("Status")]
        [ImmediatePostData] // Osigurava da se promjena statusa odmah evidentira i moguće pokreću akcije
        public WorkOrderStatus Status {
            get { return _Status; }
            set { SetPropertyValue<WorkOrderStatus>(nameof(Status), ref _Status, value); }
        }

        DateTime? _StartDate;
        [XafDisplayName("Početak rada")]
        [ImmediatePostData]
        public DateTime? StartDate {
            get { return _StartDate; }
            set { SetPropertyValue(nameof(StartDate), ref _StartDate, value); }
        }

        DateTime? _EndDate;
        [XafDisplayName("Kraj rada")]
        public DateTime? EndDate {
            get { return _EndDate; }
            set { SetPropertyValue(nameof(EndDate), ref _EndDate, value); }
        }

        string _ResolutionNotes;
        [XafDisplayName("Izvještaj o radu")]
        [Size(SizeAttribute.Unlimited)]
        public string ResolutionNotes {
            get { return _ResolutionNotes; }
            set { SetPropertyValue(nameof(ResolutionNotes), ref _ResolutionNotes, value); }
        }

        #endregion //Properties
    }
}
