using DevExpress.ExpressApp.DC;

namespace cydevex.Module.Code.System;

/// <summary>
/// Enumerates all document types that participate in chronological (sequence) document numbering.
/// </summary>
public enum SequenceDocumentType
{
    /// <summary>
    /// Numbering starts at 1, and each member names one document series.
    /// </summary>
    [XafDisplayName("Zahtjevnica")]
    PurchaseRequisition = 1,

    [XafDisplayName("Narudžbenica")]
    PurchaseOrder = 2,

    [XafDisplayName("Prijemnica")]
    GoodsReceipt = 3,

    [XafDisplayName("Radni nalog proizvodnje")]
    ProductionWorkOrder = 4,

    [XafDisplayName("Međuskladišnica")]
    StockTransfer = 5,

    [XafDisplayName("Inventure / Otpis")]
    InventoryAdjustment = 6,

    [XafDisplayName("Opći radni nalog")]
    GeneralWorkOrder = 7
}
