/*
 * Persists one holiday per row in HR_Holidays, storing its name, date, year and two flags for
 * internal and gifted days. A name and a date are required on save, and both flags start cleared
 * on new records.
 */
using System;
using DevExpress.Xpo;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.ExpressApp.DC;
using cydevex.Module.Code;
using cydevex.Module.Code.Common;
using LlamachantFramework.Module.Attributes;

namespace cydevex.Module.BusinessObjects.HR
{
    [XafDisplayName("Praznici")]
    [DevExpress.Xpo.Persistent("HR_Holidays")]
    public class Holidays : cydevexBaseObject
    {
        /// <summary>
        /// The session passed in owns the holiday and commits it.
        /// </summary>
        public Holidays(Session session) : base(session) { }

        public override void AfterConstruction()
        {
            base.AfterConstruction();
            // Zbog pravila da se kod nas ponekad pomjeraju blagdani (a i zbog toga što za interne blagdane nemam ni podatke ovogodišnje)
            // predviđam da se interno neradni i poklonjeni dan tijekom godine unosi ručno.
            IsInternal = false;
            GiftedVacationDay = false;
        }

        private string _Holiday;
        
        [XafDisplayName("Praznik")]
        [ToolTip("Unesi naziv praznika")]
        [RuleRequiredField(DefaultContexts.Save)]
        public string Holiday 
        {
            get { return _Holiday; }
            set { SetPropertyValue(nameof(Holiday), ref _Holiday, value); }
        }


        /// <summary>
        /// Non-nullable, so an unset holiday holds the DateTime default rather than null.
        /// </summary>
        private DateTime _Date;
        
        [XafDisplayName("Datum")]
        [ToolTip("Unesi datum praznika")]
        [RuleRequiredField(DefaultContexts.Save)]
        public DateTime Date {
            get => _Date;
            set => SetPropertyValue(nameof(Date), ref _Date, value);
        }

        /// <summary>
        /// This flag is not tied to GiftedVacationDay by any rule, so a record can have both flags
        /// set, only one, or neither.
        /// </summary>
        private bool _IsInternal;
        [XafDisplayName("Interni praznik")]
        [ToolTip("Označi ako je praznik interni")]
        public bool IsInternal {
            get =>_IsInternal;
            set => SetPropertyValue(nameof(IsInternal), ref _IsInternal, value);
        }
        /// <summary>
        /// Defaults to false, and it is set through SetPropertyValue like any user edit.
        /// </summary>
        private bool _GiftedVacationDay;
        [XafDisplayName("Poklonjeni dan")]
        [ToolTip("Označi ako je praznik poklonjeni dan")]
        public bool GiftedVacationDay {
            get => _GiftedVacationDay;
            set => SetPropertyValue(nameof(GiftedVacationDay), ref _GiftedVacationDay, value);
        }
        /// <summary>
        /// Stored separately from Date and never derived from it here. A new record starts with
        /// Year 0, and the two can disagree unless whoever enters the holiday keeps them
        /// consistent.
        /// </summary>
        private int _Year;
        [XafDisplayName("Godina")]
        [ToolTip("Unesi godinu praznika")]
        public int Year
        {
            get => _Year;
            set => SetPropertyValue(nameof(Year), ref _Year, value);
        }



    }
}
