/*
 * Lookup entity holding a single name for a contract type, stored in table HR_ContractType. The
 * name must be filled before the object can be saved, and construction adds no defaults beyond the
 * base class.
 */
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System.ComponentModel;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.HR;


[DefaultProperty("Name")]
[XafDisplayName("Tip ugovora")]
[Persistent("HR_ContractType")]
public class ContractType : cydevexBaseObject {
    public ContractType(Session session)
        : base(session) {
    }
    string _Name;
    [XafDisplayName("Tip ugovora")]
    [ToolTip("Unesite naziv tipa ugovora")]
    [RuleRequiredField(DefaultContexts.Save)]
    public string Name {
        get { return _Name; }
        set { SetPropertyValue(nameof(Name), ref _Name, value); }
    }
    public override void AfterConstruction() {
        base.AfterConstruction();
    }

}
