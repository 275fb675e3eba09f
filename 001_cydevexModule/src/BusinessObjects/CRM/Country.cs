/*
 * Defines the country record that XPO stores in the CRM_Country table. It holds a required name
 * and code, an optional currency, and the counties and postal codes that belong to it. Setters go
 * through SetPropertyValue so the session tracks each change, and both collections are loaded
 * through the session by association name.
 */
using System;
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
    [ImageName("BO_Country_v92")]
    [DevExpress.ExpressApp.DC.XafDisplayName("Država")]
    [DevExpress.Xpo.Persistent("CRM_Country")]
    public class Country : cydevexBaseObject {
        public Country(Session session)
            : base(session) { }

        public override void AfterConstruction() {
            base.AfterConstruction();
        }

        private string _Name;
        [XafDisplayName("Naziv države")]
        [Index(0)]
        [Size(255)]
        [RuleRequiredField(DefaultContexts.Save)]
        public string Name {
            get { return _Name; }
            set { SetPropertyValue("Name", ref _Name, value); }
        }

        private string _Code;
        [XafDisplayName("Šifra države")]
        [Index(1)]
        [RuleRequiredField(DefaultContexts.Save)]
        [ToolTip("Dvoslovna ISO šifra države (npr. HR za Hrvatsku).")]
        public string Code {
            get { return _Code; }
            set { SetPropertyValue("Code", ref _Code, value); }
        }

        private Accounting.Currency _Currency;
        [XafDisplayName("Valuta")]
        [Index(2)]
        public Accounting.Currency Currency {
            get { return _Currency; }
            set { SetPropertyValue("Currency", ref _Currency, value); }
        }

        [XafDisplayName("Županije")]
        [Association("Country-Counties"), Aggregated]
        public XPCollection<County> Counties {
            get { return GetCollection<County>("Counties"); }
        }

        [XafDisplayName("Poštanski brojevi")]
        [Association("Country-PostalCodes"), Aggregated]
        public XPCollection<PostalCode> PostalCodes {
            get { return GetCollection<PostalCode>("PostalCodes"); }
        }
    }
}
