/*
 * Defines a named, optionally coloured label that can be put on leads, persisted in the
 * CRM_LeadTag table, with Name shown as the object's caption.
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
    [XafDisplayName("Oznaka prilike (Tag)")]
    [ImageName("BOPermission")]
    [DefaultProperty("Name")]
    [Persistent("CRM_LeadTag")]
    public class LeadTag : cydevexBaseObject
    {
        private string _name;
        private string _colorHex;
      
        public LeadTag(Session session) : base(session) { }

        [XafDisplayName("Naziv oznake"), RuleRequiredField(DefaultContexts.Save), Size(100)]
        public string Name
        {
            get { return _name; }
            set { SetPropertyValue(nameof(Name), ref _name, value); }
        }

        /// <summary>
        /// Stored as entered, up to 20 characters; the label gives #3B82F6 as the expected form.
        /// </summary>
        [XafDisplayName("Boja (Hex, npr. #3B82F6)"), Size(20)]
        public string ColorHex
        {
            get { return _colorHex; }
            set { SetPropertyValue(nameof(ColorHex), ref _colorHex, value); }
        }

        /// <summary>
        /// GetCollection loads the related leads lazily on first access and keys them by the
        /// Lead-Tags association, whose name must match the one used on the Lead side.
        /// </summary>
        [Association("Lead-Tags"), XafDisplayName("Prodajne prilike")]
        public XPCollection<Lead> Leads => GetCollection<Lead>(nameof(Leads));
    }
}
