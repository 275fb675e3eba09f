/*
 * Stores a vehicle make with a name that must be filled before saving, and owns the VehicleModel
 * entries that belong to it. Vehicle.Model takes its choices from VehicleModels of the selected
 * brand.
 */
using System.ComponentModel;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.CarPark;
using cydevex.Module.Code.Common;
namespace cydevex.Module.BusinessObjects.CarPark;

// ~ ******************************************** CPBRA - Marke vozila  ******************************************** 

[DefaultClassOptions, NavigationItem("Vozni park")]
[XafDisplayName("Marka vozila")]
[DefaultProperty(nameof(Name))]
[Persistent("CarPark_VehicleBrand")]
public class VehicleBrand : cydevexBaseObject
{
    public VehicleBrand(Session session) : base(session) { }

    [XafDisplayName("Naziv marke")]
    [RuleRequiredField(DefaultContexts.Save)]
    [Size(100)]
    public string Name {
        get => _name;
        set => SetPropertyValue(nameof(Name), ref _name, value);
    }
    private string _name;

    /// <summary>
    /// Aggregated, so the brand's models are deleted with it. A model must sit in this collection
    /// to be selectable for a vehicle of this brand.
    /// </summary>
    [Association("Brand-Models"), Aggregated]
    [XafDisplayName("Modeli vozila")]
    public XPCollection<VehicleModel> VehicleModels => GetCollection<VehicleModel>();
}
