/*
 * Defines a persisted VAT rate pairing a text code with a decimal percentage, stored in
 * Accounting_VatRate.
 */
using DevExpress.ExpressApp.DC;  
using DevExpress.ExpressApp.Model;  
using DevExpress.Persistent.Base;  
using DevExpress.Persistent.Validation;  
using DevExpress.Xpo;  


using cydevex.Module.Code.Common;  

namespace cydevex.Module.BusinessObjects.Accounting {
    [Persistent("Accounting_VatRate")]  
    public class VatRate : cydevexBaseObject { 

        // Fields... 
        private string _Code;  
        private decimal _Percent;  

        public VatRate(Session session) : base(session) {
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
        /// Per its tooltip, this holds the VAT percentage applied to a transaction. There is no
        /// range rule, so zero, negative or very large values save exactly as entered.
        /// </summary>
        [XafDisplayName("Postotak"),  
        ToolTip("Postotak PDV-a koji se primjenjuje na transakciju.")] 
        public decimal Percent {
            get { return _Percent; }  
            set { SetPropertyValue(nameof(Percent), ref _Percent, value); }  
        }
    }
}
