/*
 * Kinds of identity, residence and work document.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.HR;

public enum ImmigrationDocumentType
{
    [XafDisplayName("Viza")]
    Visa = 0,

    [XafDisplayName("Dozvola boravka i rada (Treće zemlje)")]
    ResidencePermit = 10,

    [XafDisplayName("Dozvola za rad")]
    WorkPermit = 20,

    [XafDisplayName("Putovnica")]
    Passport = 30,

    [XafDisplayName("Osobna iskaznica (ID)")]
    IdCard = 40,

    [XafDisplayName("Potvrda o prijavi boravka (EU/EGP)")]
    EUResidenceRegistration = 50,

    [XafDisplayName("Ostalo")]
    Other = 99
}
