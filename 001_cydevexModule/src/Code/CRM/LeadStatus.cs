/*
 * Stages of a lead from first enquiry to outcome, numbered 0 to 6 in declaration order.
 */
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;

namespace cydevex.Module.Code.CRM;

public enum LeadStatus
{
    [XafDisplayName("Novi upit")]
    New,

    [XafDisplayName("U obradi / Kvalifikacija")]
    Qualified,

    [XafDisplayName("Izvid / Tehnička priprema")]
    SiteSurveyOrEngineering,

    [XafDisplayName("Poslana ponuda")]
    ProposalSent,

    [XafDisplayName("Pregovori")]
    Negotiation,

    [XafDisplayName("Akvizirano (Postao kupac)")]
    [ImageName("State_Validation_Valid")]
    Won,

    [XafDisplayName("Izgubljeno / Odustali")]
    [ImageName("State_Validation_Invalid")]
    Lost
}
