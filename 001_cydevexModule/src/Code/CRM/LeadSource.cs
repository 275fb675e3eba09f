/*
 * Channels through which a lead arrived, each captioned for the XAF UI; WebOrEmail, at 0, is what
 * an unset field holds.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.CRM;

public enum LeadSource
{
    [XafDisplayName("Web stranica / E-mail upit")]
    WebOrEmail,

    [XafDisplayName("Telefonski poziv")]
    PhoneCall,

    [XafDisplayName("Preporuka / Postojeći partner")]
    Referral,

    [XafDisplayName("Javna nabava / Natječaj")]
    Tender,

    [XafDisplayName("Sajam / Terenska prodaja / Vizitka")]
    DirectSalesOrEvent
}
