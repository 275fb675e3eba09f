/*
 * Defines a persisted currency with a name and a code, stored in Accounting_Currency. Both fields
 * carry required-field rules in the Save context, so validation blocks saving until each is
 * filled.
 */
using DevExpress.ExpressApp.DC;  
using DevExpress.ExpressApp.Model;  
using DevExpress.Persistent.Base;  
using DevExpress.Persistent.Validation;  
using DevExpress.Xpo;  


using cydevex.Module.Code.Common;  

namespace cydevex.Module.BusinessObjects.Accounting {
    [Persistent("Accounting_Currency")]  
    public class Currency : cydevexBaseObject { 

        // Fields... 
        private string _Name;  
        private string _Code;  

        public Currency(Session session) : base(session) {
        }

        public override void AfterConstruction() {
            base.AfterConstruction();  
        }
        
        /// <summary>
        /// Name is capped at 255 characters and ordered first in generated views. Code follows at
        /// index 1 and has no Size attribute, so it uses the default string column length.
        /// </summary>
        [XafDisplayName("Naziv valute"),  
        Index(0),  
        RuleRequiredField(DefaultContexts.Save),  
        Size(255)] 
        public string Name {
            get { return _Name; }  
            set { SetPropertyValue(nameof(Name), ref _Name, value); }  
        }
        
        [XafDisplayName("Šifra valute"),  
        ToolTip("Dvoslovna ISO šifra valute (npr. EUR za euro)."), Index(1),  
        RuleRequiredField(DefaultContexts.Save)] 
        public string Code {
            get { return _Code; }  
            set { SetPropertyValue(nameof(Code), ref _Code, value); }  
        }
    }
}
