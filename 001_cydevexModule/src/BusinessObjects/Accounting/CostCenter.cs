/*
 * Defines a persisted cost center with a name and a code, stored in the Accounting_CostCenter
 * table through XPO. Both properties are plain optional strings with no validation rules, so a
 * cost center can be saved with either left empty.
 */
using DevExpress.ExpressApp.DC;  
using DevExpress.Xpo;  

using cydevex.Module.Code.Common;  

namespace cydevex.Module.BusinessObjects.Accounting {
    [Persistent("Accounting_CostCenter")]  
    public class CostCenter : cydevexBaseObject { 

        // Fields... 
        private string _Name;  
        private string _Code;  

        public CostCenter(Session session) : base(session) {
        }

        public override void AfterConstruction() {
            base.AfterConstruction();  
        }
        
        [XafDisplayName("Naziv")]  
        public string Name {
            get { return _Name; }  
            // Assigning through XPO's SetPropertyValue rather than writing the field directly lets
            // the change be tracked and raised for saving and UI refresh.
            set { SetPropertyValue(nameof(Name), ref _Name, value); }  
        }

        [XafDisplayName("Šifra")]  
        public string Code {
            get { return _Code; }  
            set { SetPropertyValue(nameof(Code), ref _Code, value); }  
        }
    }
}
