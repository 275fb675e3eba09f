/*
 * Holds a postal code with its city, settlement, county and country, stored in CRM_PostalCode, and
 * keeps a combined DisplayName that serves as the object's caption. OnChanged rebuilds that
 * caption whenever Code, City or Place is edited, so the three fields and DisplayName stay in step
 * without a separate step. County is required on save, and both County and Country link to this
 * class through named associations.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Editors;
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.CRM
{
    [XafDisplayName("Poštanski broj")]
    [ImageName("GeoPointMaps")]
    [XafDefaultProperty(nameof(DisplayName))]
    [Persistent("CRM_PostalCode")]
    public class PostalCode : cydevexBaseObject
    {

        private string _DisplayName;
        private string _Code;
        private string _City;
        private string _Place;        
        private County _County;
        private Country _Country;


        public PostalCode(Session session) : base(session)
        {
        }
        public override void AfterConstruction()
        {
            base.AfterConstruction();
        }
        /// <summary>
        /// Skipped while the object is loading or saving, so values read from the database or
        /// written during commit do not rebuild the caption. Setting DisplayName here raises
        /// OnChanged again, but that property name is not in the list, so the call does not
        /// recurse.
        /// </summary>
        protected override void OnChanged(string propertyName, object oldValue,object newValue)
        {
            base.OnChanged(propertyName,oldValue, newValue);
            if (this.IsLoading||this.IsSaving) 
            {
                return;
            }
            if (oldValue ==newValue) 
            {
                return;
            }
            if (propertyName == nameof(this.Code) || propertyName == nameof(this.City) || propertyName==nameof(this.Place)) 
            {
                // Example: Code 10000, Place Centar and City Zagreb give 10000 - Centar - Zagreb.
                // With Place null, the raw text 10000 -  - Zagreb has its double space collapsed
                // to 10000 - - Zagreb.
                this.DisplayName = $"{this.Code} - {this.Place} - {this.City}".Trim().Replace("  ", " ");
            }
        }
        /// <summary>
        /// Derived by OnChanged. A value typed in directly is kept until Code, City or Place next
        /// changes.
        /// </summary>
        [XafDisplayName("Naziv")]
        [ToolTip("Automatski generirano polje koje kombinira poštanski broj, naselje i grad.")]
        [Size(255)]
        public string DisplayName
        {
            get { return _DisplayName; }
            set { SetPropertyValue(nameof(DisplayName), ref _DisplayName, value); }
        }

        [XafDisplayName("Poštanski broj")]
        [RuleRequiredField]
        public string Code
        {
            get { return _Code; }
            set { SetPropertyValue(nameof(Code), ref _Code, value); }
        }

        [XafDisplayName("Grad")]
        [ToolTip("Grad.")]
        [RuleRequiredField]
        [Size(255)]
        public string City
        {
            get { return _City; }
            set { SetPropertyValue(nameof(City), ref _City, value); }
        }

        [XafDisplayName("Naselje")]
        [ToolTip("Naselje.")]
        [Size(255)]
        public string Place
        {
            get { return _Place; }
            set { SetPropertyValue(nameof(Place), ref _Place, value); }
        }

        [XafDisplayName("Županija")]
        [ToolTip("Županija.")]
        [RuleRequiredField]
        [Association("County-PostalCodes")]
        public County County
        {
            get { return _County; }
            set { SetPropertyValue(nameof(County), ref _County, value); }
        }
        [Association("Country-PostalCodes")]
        [XafDisplayName("Država")]
        public Country Country
        {
            get { return _Country; }
            set { SetPropertyValue(nameof(Country), ref _Country, value); }
        }
    }
}
