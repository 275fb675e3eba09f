/*
 * Stores the pick list of reasons a lead can be lost, in the CRM_LostReason table, with Name
 * required on save and shown as the caption.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System.ComponentModel;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.CRM
{
    [XafDisplayName("Razlog gubitka prilike")]
    [ImageName("State_Validation_Invalid")]
    [DefaultProperty("Name")]
    [Persistent("CRM_LostReason")]
    public class LostReason : cydevexBaseObject
    {
        private string _name;
        private bool _isOther;

        public LostReason(Session session) : base(session) { }

        [XafDisplayName("Razlog gubitka"), RuleRequiredField(DefaultContexts.Save), Size(200)]
        public string Name
        {
            get { return _name; }
            set { SetPropertyValue(nameof(Name), ref _name, value); }
        }

        /// <summary>
        /// Only a stored flag that marks the catch-all reason; nothing in this class reads it or
        /// asks for the free text its label refers to.
        /// </summary>
        [XafDisplayName("Je 'Ostalo' (traži slobodan tekst)")]
        public bool IsOther
        {
            get { return _isOther; }
            set { SetPropertyValue(nameof(IsOther), ref _isOther, value); }
        }
    }
}
