/*
 * Kinds of vehicle contract, covering leasing, insurance, registration and rent.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CarPark;

public enum ContractType
{
    [XafDisplayName("Leasing ugovor")]
    Leasing,

    [XafDisplayName("Obvezno osiguranje")]
    MandatoryInsurance,

    [XafDisplayName("Kasko osiguranje")]
    ComprehensiveInsurance,

    [XafDisplayName("Godišnja registracija / Tehnički")]
    Registration,

    [XafDisplayName("Najam vozila (Rent)")]
    Rent,

    [XafDisplayName("Ostalo")]
    Other = 99
}
