/*
 * Defines a persisted purpose code with a code and a description, stored in
 * Accounting_PurposeCode. Code is the default property, so references to a purpose code display
 * it. Neither field has a validation rule, so empty values save.
 */
using DevExpress.ExpressApp.DC;  
using DevExpress.ExpressApp.Model;  
using DevExpress.Persistent.Base;  
using DevExpress.Persistent.Validation;  
using DevExpress.Xpo;  


using cydevex.Module.Code.Common;  

namespace cydevex.Module.BusinessObjects.Accounting {
    [XafDefaultProperty(nameof(Code)),  
    Persistent("Accounting_PurposeCode")]  
    public class PurposeCode : cydevexBaseObject { 

        // Fields... 
        private string _Code;  
        private string _Description;  

        public PurposeCode(Session session) : base(session) {
        }

        public override void AfterConstruction() {
            base.AfterConstruction();  
        }
        
        [XafDisplayName("Šifra")]  
        public string Code {
            get { return _Code; }  
            set { SetPropertyValue(nameof(Code), ref _Code, value); }  
        }
        
        /// <summary>
        /// Description has no Size attribute, so long texts are limited by the default string
        /// column length.
        /// </summary>
        [XafDisplayName("Opis")]  
        public string Description {
            get { return _Description; }  
            set { SetPropertyValue(nameof(Description), ref _Description, value); }  
        }
    }
}
