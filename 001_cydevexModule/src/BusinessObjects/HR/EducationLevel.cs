/*
 * Lookup entity storing an education level's name, limited to 255 characters, in table
 * HR_EducationLevel. Unlike the other HR lookups here, the name carries no required-field rule,
 * and construction sets no defaults.
 */
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System.ComponentModel;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.HR;


[DefaultProperty("Name")]
[XafDisplayName("Nivo edukacije")]
[Persistent("HR_EducationLevel")]
public class EducationLevel : cydevexBaseObject {
    public EducationLevel(Session session)
        : base(session) {
    }
    string _Name;
    [XafDisplayName("Naziv")]
    [ToolTip("Naziv nivoa edukacije")]
    [Size(255)]
    public string Name {
        get { return _Name; }
        set { SetPropertyValue(nameof(Name), ref _Name, value); }
    }
    public override void AfterConstruction() {
        base.AfterConstruction();
    }

}
