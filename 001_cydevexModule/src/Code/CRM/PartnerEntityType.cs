/*
 * Legal form of a partner; Company, at 0, is the value an unset field holds.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CRM;

public enum PartnerEntityType
{
    [XafDisplayName("Pravna osoba (Tvrtka)")]
    Company,

    [XafDisplayName("Obrt / OPG")]
    CraftOrOpg,

    [XafDisplayName("Fizička osoba (Kućanstvo)")]
    Individual
}
