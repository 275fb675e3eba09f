/*
 * Defines the county record stored in the CRM_County table, which names its owning country and
 * owns its own postal codes. The Country reference and the Country.Counties collection are the two
 * ends of one XPO association, so setting one is reflected in the other within the session.
 */
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using DevExpress.ExpressApp.DC;
using cydevex.Module.Code.Common;
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.BusinessObjects.cydevexAudit;
using cydevex.Module.BusinessObjects.Setting;
using cydevex.Module.Code.Services;

namespace cydevex.Module.BusinessObjects.CRM {
    [DevExpress.ExpressApp.DC.XafDisplayName("Županija")]
    [ImageName("EnableClustering")]
    [DevExpress.Xpo.Persistent("CRM_County")]
    public class County : cydevexBaseObject {
        public County(Session session)
            : base(session) { }

        public override void AfterConstruction() {
            base.AfterConstruction();
        }

        private string _Name;
        [XafDisplayName("Naziv")]
        [RuleRequiredField]
        public string Name {
            get { return _Name; }
            set { SetPropertyValue("Name", ref _Name, value); }
        }

        private Country _Country;
        [XafDisplayName("Država")]
        [RuleRequiredField]
        [Association("Country-Counties")]
        public Country Country {
            get { return _Country; }
            set { SetPropertyValue("Country", ref _Country, value); }
        }

        [XafDisplayName("Poštanski brojevi")]
        [Association("County-PostalCodes"), Aggregated]
        public XPCollection<PostalCode> PostalCodes {
            get { return GetCollection<PostalCode>("PostalCodes"); }
        }
    }
}
