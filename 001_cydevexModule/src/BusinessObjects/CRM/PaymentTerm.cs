/*
 * Records a negotiated payment term with a discount and a validity window, stored in
 * CRM_PaymentTerm and listed under the CRM navigation group. New terms start valid from today. A
 * save rule keeps the end date after the start date, and IsActive is worked out on each read by
 * comparing both dates with today.
 */
using System;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Xpo;
using DevExpress.Xpo.DB;
using DevExpress.Data.Filtering;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.CRM
{
    [DefaultClassOptions]
    [NavigationItem("CRM")]
    [XafDisplayName("Uvjeti plačanja")]
    [ImageName("BO_Invoice")]
    [Persistent("CRM_PaymentTerm")]
    public class PaymentTerm : cydevexBaseObject
    {
        public PaymentTerm(Session session) : base(session) { }

        /// <summary>
        /// AfterConstruction runs only when a new object is created, not when one is loaded, so
        /// existing terms keep their stored ValidFrom.
        /// </summary>
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            this.ValidFrom = DateTime.Today;
        }

        string _Name;
        [XafDisplayName("Naziv uvjeta")]
        [RuleRequiredField]
        [Size(255)]
        public string Name
        {
            get { return _Name; }
            set { SetPropertyValue(nameof(Name), ref _Name, value); }
        }

        /// <summary>
        /// Stored as a fraction, because the P2 display format multiplies by 100; a stored 0.15 is
        /// shown as 15.00 %.
        /// </summary>
        decimal _DiscountPercentage;
        [XafDisplayName("Ugovoreni rabat (%)")]
        [ModelDefault("DisplayFormat", "{0:P2}")]
        [ModelDefault("EditMask", "P2")]
        public decimal DiscountPercentage
        {
            get { return _DiscountPercentage; }
            set { SetPropertyValue(nameof(DiscountPercentage), ref _DiscountPercentage, value); }
        }

        DateTime _ValidFrom;
        [XafDisplayName("Vrijedi od")]
        public DateTime ValidFrom
        {
            get { return _ValidFrom; }
            set { SetPropertyValue(nameof(ValidFrom), ref _ValidFrom, value); }
        }

        /// <summary>
        /// Null means the term has no end date. When a date is set, the save rule requires it to be
        /// strictly later than ValidFrom, so a term that starts and ends on the same day fails
        /// validation.
        /// </summary>
        DateTime? _ValidUntil;
        [XafDisplayName("Vrijedi do")]
        [RuleValueComparison("ValidUntil > ValidFrom", DefaultContexts.Save, ValueComparisonType.GreaterThan, "ValidFrom", ParametersMode.Expression)]
        public DateTime? ValidUntil
        {
            get { return _ValidUntil; }
            set { SetPropertyValue(nameof(ValidUntil), ref _ValidUntil, value); }
        }

        string _TermsDescription;
        [XafDisplayName("Opis uvjeta (Plaćanje/Isporuka)")]
        [Size(1000)]
        public string TermsDescription
        {
            get { return _TermsDescription; }
            set { SetPropertyValue(nameof(TermsDescription), ref _TermsDescription, value); }
        }

        /// <summary>
        /// Read-only and not stored. For a term valid from day 1 to day 31 of a month, it reads
        /// true on each of those days and false outside them.
        /// </summary>
        [XafDisplayName("Aktivno")]
        public bool IsActive
        {
            get 
            { 
                // A null ValidUntil is treated as open-ended, so a term with no end date stays
                // active once ValidFrom is reached. Both bounds
                // are inclusive, compared to today's date.
                return this.ValidFrom <= DateTime.Today && (!this.ValidUntil.HasValue || this.ValidUntil >= DateTime.Today); 
            }
        }
    }
}
