/*
 * The five supplier evaluation criteria, numbered 1 to 5 explicitly. No member has the value 0, so
 * default(EvaluationCriterion) is not a named criterion.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Purchasing;

public enum EvaluationCriterion
{
    [XafDisplayName("Uvjeti plaćanja")]
    PaymentTerms = 1,

    [XafDisplayName("Cijena")]
    Price = 2,

    [XafDisplayName("Pouzdanost roka isporuke")]
    DeliveryReliability = 3,

    [XafDisplayName("Kvaliteta isporuke")]
    DeliveryQuality = 4,

    [XafDisplayName("Komunikacija i fleksibilnost")]
    CommunicationAndFlexibility = 5
}
