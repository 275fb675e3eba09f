/*
 * Company registers a lookup can target: one member per national register, plus the EU-wide VIES
 * entry, with explicit values from 0 to 8. ICompanyLookupService exposes a value of this type as
 * RegistryType, which tags each lookup service with a register.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.System;

public enum CompanyRegistryType
{
    [XafDisplayName("Hrvatska - Sudski registar")]
    CroatianCourtRegister = 0,

    [XafDisplayName("Europska unija - VIES")]
    EuVies = 1,

    [XafDisplayName("Slovenija - Poslovni registar")]
    Slovenia = 2,

    [XafDisplayName("Mađarska - Poslovni registar")]
    Hungary = 3,

    [XafDisplayName("Bosna i Hercegovina - Poslovni registar")]
    BosniaHerzegovina = 4,

    [XafDisplayName("Srbija - APR")]
    Serbia = 5,

    [XafDisplayName("Austrija - Poslovni registar")]
    Austria = 6,

    [XafDisplayName("Njemačka - Poslovni registar")]
    Germany = 7,

    [XafDisplayName("Italija - Poslovni registar")]
    Italy = 8
}
