/*
 * Describes a place where work is done, with a required name, a location type, an address and a
 * city, mapped to table HR_WorkLocation. It has DefaultClassOptions but no NavigationItem, so it
 * is listed in the default navigation group.
 */
using cydevex.Module.Code.Common;
using cydevex.Module.Helpers;
using cydevex.Module.Code.HR;
using DevExpress.Xpo;
using System.ComponentModel;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Base.General;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Validation;

namespace cydevex.Module.BusinessObjects.HR;

[DefaultClassOptions]
[XafDisplayName("Lokacija rada")]
[DefaultProperty(nameof(Name))]
[Persistent("HR_WorkLocation")]
public class WorkLocation : cydevexBaseObject
{
    public WorkLocation(Session session) : base(session) { }

    private string _name;
    [XafDisplayName("Naziv lokacije")]
    [ToolTip("Npr. 'Središnji ured Zagreb', 'Rad od kuće', 'Gradilište A'")]
    [RuleRequiredField]
    public string Name
    {
        get { return _name; }
        set { SetPropertyValue(nameof(Name), ref _name, value); }
    }

    /// <summary>
    /// LocationType is a plain stored enum value; a new location starts with the enum's default
    /// member.
    /// </summary>
    private WorkLocationType _locationType;
    [XafDisplayName("Tip lokacije (Sistemski)")]
    [ToolTip("Sustav koristi ovaj podatak kako bi znao treba li obračunati naknade za rad od kuće ili terenski dodatak.")]
    public WorkLocationType LocationType
    {
        get { return _locationType; }
        set { SetPropertyValue(nameof(LocationType), ref _locationType, value); }
    }

    /// <summary>
    /// Address is capped at 255 characters.
    /// </summary>
    private string _address;
    [XafDisplayName("Adresa")]
    [Size(255)]
    public string Address
    {
        get { return _address; }
        set { SetPropertyValue(nameof(Address), ref _address, value); }
    }

    /// <summary>
    /// City has no Size attribute, so XPO maps it with its default string length of 100 characters,
    /// shorter than Address.
    /// </summary>
    private string _City;

    [XafDisplayName("Grad")]
    [ToolTip("Grad lokacije")]
    public string City

    {
        get { return _City; }
        set { SetPropertyValue(nameof(City), ref _City, value); }
    }
}
