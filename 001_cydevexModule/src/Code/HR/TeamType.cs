/*
 * Functional team categories, from sales and project management to field crews, support and
 * procurement.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.HR;

public enum TeamType
{
    [XafDisplayName("Prodaja i CRM")]
    SalesAndCrm,

    [XafDisplayName("Projektni tim")]
    ProjectManagement,

    [XafDisplayName("Terenska ekipa / Montaža")]
    FieldService,

    [XafDisplayName("Podrška / Helpdesk")]
    Support,

    [XafDisplayName("Nabava")]
    Procurement
}
