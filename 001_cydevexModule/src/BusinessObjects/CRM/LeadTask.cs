/*
 * Extends the general AppTask with a link to a sales lead and an activity kind. ParentTable
 * mapping keeps these rows in the AppTask table rather than in a table of their own, and XPO's
 * type column tells the classes apart.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;
using System.ComponentModel;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.CRM;
using cydevex.Module.BusinessObjects.Tasks;

namespace cydevex.Module.BusinessObjects.CRM
{
    [MapInheritance(MapInheritanceType.ParentTable)]
    [XafDisplayName("CRM zadatak")]
    public class LeadTask : AppTask
    {
        private Lead _lead;
        private ActivityType _activityType;

        public LeadTask(Session session) : base(session) { }

        /// <summary>
        /// Hidden from generated views, so the link is made from the lead's end of the Lead-Tasks
        /// association instead of being picked on the task form.
        /// </summary>
        [XafDisplayName("Prodajna prilika"), Association("Lead-Tasks"), Browsable(false)]
        public Lead Lead
        {
            get { return _lead; }
            set { SetPropertyValue(nameof(Lead), ref _lead, value); }
        }

        [XafDisplayName("Vrsta aktivnosti")]
        public ActivityType ActivityType
        {
            get { return _activityType; }
            set { SetPropertyValue(nameof(ActivityType), ref _activityType, value); }
        }
    }
}
