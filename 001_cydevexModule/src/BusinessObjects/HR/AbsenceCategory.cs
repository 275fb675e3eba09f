/*
 * Lists the kinds of absence. The display names state that vacation deducts from the leave balance
 * and that unpaid or other absences stay out of it. With no explicit values, the members are
 * stored by position, so reordering them changes the meaning of saved data.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;

namespace cydevex.Module.BusinessObjects.HR {

    public enum AbsenceCategory {
        [XafDisplayName("Godišnji odmor (Skida saldo)")]
        Vacation,

        [XafDisplayName("Bolovanje")]
        SickLeave,

        [XafDisplayName("Plaćeni dopust")]
        PaidLeave,

        [XafDisplayName("Neplaćeno / Ostalo (Ne ulazi u saldo)")]
        Other,
    }
}
