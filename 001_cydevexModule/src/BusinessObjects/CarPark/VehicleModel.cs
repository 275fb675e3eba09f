/*
 * Defines a persistent vehicle model: a named entry that must belong to one VehicleBrand through
 * the "Brand-Models" association and is stored in its own table. Both the brand and the name are
 * required on save, and the name, capped at 100 characters, is the object's display text.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.CarPark
{
    [DefaultClassOptions]
    [NavigationItem("Vozni park")]
    [XafDisplayName("Model vozila")]
    [DefaultProperty("Name")]
    [Persistent("CarPark_VehicleModel")]
    public class VehicleModel : cydevexBaseObject
    {
        public VehicleModel(Session session) : base(session) { }

        private VehicleBrand _brand;
        [XafDisplayName("Marka"), Association("Brand-Models"), RuleRequiredField]
        public VehicleBrand Brand
        {
            get { return _brand; }
            set { SetPropertyValue(nameof(Brand), ref _brand, value); }
        }

        private string _name;
        [XafDisplayName("Naziv modela"), Size(100), RuleRequiredField]
        public string Name
        {
            get { return _name; }
            set { SetPropertyValue(nameof(Name), ref _name, value); }
        }
    }
}
