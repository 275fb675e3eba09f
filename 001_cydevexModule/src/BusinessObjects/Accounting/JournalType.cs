/*
 * Defines a persisted journal type holding two required codes: Code and a separate DisplayCode,
 * which its tooltip says varies by localization. DisplayCode is the default property, so it is the
 * text shown wherever a journal type appears in lookups or references. Saving is blocked by
 * validation until both codes are filled.
 */
using DevExpress.ExpressApp.DC;  
using DevExpress.ExpressApp.Model;  
using DevExpress.Persistent.Base;  
using DevExpress.Persistent.Validation;  
using DevExpress.Xpo;  


using cydevex.Module.Code.Common;  

namespace cydevex.Module.BusinessObjects.Accounting {
    [XafDefaultProperty(nameof(DisplayCode)),  
    Persistent("Accounting_JournalType")]  
    public class JournalType : cydevexBaseObject { 

        // Fields... 
        private string _DisplayCode;  
        private string _Code;  

        public JournalType(Session session) : base(session) {
        }

        public override void AfterConstruction() {
            base.AfterConstruction();  
        }
        
        [XafDisplayName("Šifra vrste temeljnice za prikaz ("),  
        Index(1), ToolTip("Šifra vrste temeljnice za prikaz(razlikuje se ovisno o lokalizaciji)"),  
        RuleRequiredField(DefaultContexts.Save)] 
        [Size(255)] 
        public string DisplayCode {
            get { return _DisplayCode; }  
            set { SetPropertyValue(nameof(DisplayCode), ref _DisplayCode, value); }  
        }
        
        /// <summary>
        /// Unlike DisplayCode, Code has no Size attribute, so its column uses the default string
        /// length rather than 255.
        /// </summary>
        [XafDisplayName("Šifra vrste temeljnice"), Index(1),  
        RuleRequiredField(DefaultContexts.Save)] 
        public string Code {
            get { return _Code; }  
            set { SetPropertyValue(nameof(Code), ref _Code, value); }  
        }
    }
}
