/*
 * Kinds of CRM activity, each paired with the caption XAF shows for it in the UI.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CRM;

public enum ActivityType
{
    [XafDisplayName("Zadatak")]
    Task,

    [XafDisplayName("Telefonski poziv")]
    Call,

    [XafDisplayName("E-pošta")]
    Email,

    [XafDisplayName("Sastanak")]
    Meeting,

    [XafDisplayName("Naknadni kontakt")]
    FollowUp,

    [XafDisplayName("Priprema ponude")]
    Proposal,

    [XafDisplayName("Ostalo")]
    Other = 99
}
