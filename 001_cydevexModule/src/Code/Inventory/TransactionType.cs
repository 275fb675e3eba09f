/*
 * Reasons for a stock movement: supplier receipts, issues to and returns from production,
 * finished-good receipts and manual corrections.
 */
using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.Inventory;

public enum TransactionType
{
    [XafDisplayName("Primka od dobavljača")]
    GoodsReceipt,

    [XafDisplayName("Izdavanje u proizvodnju")]
    ProductionIssue,

    [XafDisplayName("Povrat iz proizvodnje")]
    ProductionReturn,

    [XafDisplayName("Ulaz gotovog proizvoda")]
    FinishedGoodReceipt,

    [XafDisplayName("Ručna korekcija/Inventura")]
    InventoryAdjustment
}
